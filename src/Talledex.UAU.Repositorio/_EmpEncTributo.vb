' Maps the EmpEncTributo table, whose rows are identified by four key columns, onto an entity
' built on SqlClientEntity, and exposes typed and string accessors for each column of the current
' row. Rows are read through LoadAll or LoadByPrimaryKey, which run SQL against QuerySource.
' Writes go through the Insert, Alter and Delete wrappers, which run the validation helpers and
' then call the base class; this class also overrides the insert, update and delete command
' builders and the key field list. The nested Parameters and ColumnNames classes supply the
' parameter objects and column names that every query, command and clause builder here shares, so
' their names and order must stay aligned. Where, Aggregate and Joins lazily create builders that
' register conditions on the base Query object.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so it is only ever used through a derived class.
''' </summary>
Public MustInherit Class _EmpEncTributo
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()

        ' QuerySource is the table name that every SELECT, INSERT and DELETE statement in this
        ' class is built from, and the where builders register their parameters under it.
        Me.QuerySource = "EmpEncTributo"

    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every column of every row in QuerySource with no filter and no parameters; the
    ''' Boolean result comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_EncTri As Int16, ByVal NumEnc_EncTri As Int32, ByVal NumTri_EncTri As Int32, ByVal Tipo_EncTri As Byte) As Boolean

        ' Each key value is stored under its Parameter object. The same dictionary feeds
        ' CriaDeclaracaoParametros, whose text is prepended to the SELECT, and is also passed to
        ' LoadFromSql with the finished SQL.
        Dim parametros As ListDictionary = New ListDictionary()
        Dim where As String = ""
        parametros.Add(_EmpEncTributo.Parameters.Empresa_EncTri, Empresa_EncTri)
        parametros.Add(_EmpEncTributo.Parameters.NumEnc_EncTri, NumEnc_EncTri)
        parametros.Add(_EmpEncTributo.Parameters.NumTri_EncTri, NumTri_EncTri)
        parametros.Add(_EmpEncTributo.Parameters.Tipo_EncTri, Tipo_EncTri)

        Dim sqlDeclaraVariaveis As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' where is still empty at this point, so this text ends in "WHERE ". The primary key
        ' predicate from the base class is appended below to complete it.
        Dim sql As String = sqlDeclaraVariaveis & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where

        where = MyBase.GetWherePrimaryKey()

        If (where.Length > 0) Then
            sql = sql + where
        End If
        ' Clears any result columns previously registered on the shared Query before this load
        ' runs.
        MyBase.Query.RemoveAllResultColumn()
        Return MyBase.LoadFromSql(sql, parametros)

    End Function

    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and then returned on every later call for this
    ''' entity.
    ''' </summary>
    Private m_cnm As _EmpEncTributo.EmpEncTributoColumnNames

    ''' <summary>
    ''' Gives COM callers an instance holding the column names, since they read them as properties
    ''' rather than as the constants in ColumnNames.
    ''' </summary>
    Public Function ColumnNamesCOM() As _EmpEncTributo.EmpEncTributoColumnNames

        If (m_cnm Is Nothing) Then
            m_cnm = New _EmpEncTributo.EmpEncTributoColumnNames()
        End If
        Return m_cnm
    End Function

    Public Overridable Property Empresa_EncTri() As Int16
        Get
            ' GetField receives this column's slot in the shared fields object plus the column
            ' name, and GetShort reads the current row's value from the result. The other three
            ' typed properties follow the same pattern with GetInteger and GetByte.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_EncTri, "Empresa_EncTri"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_EncTri, "Empresa_EncTri"), Value)
        End Set
    End Property

    Public Overridable Property NumEnc_EncTri() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEnc_EncTri, "NumEnc_EncTri"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumEnc_EncTri, "NumEnc_EncTri"), Value)
        End Set
    End Property

    Public Overridable Property NumTri_EncTri() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumTri_EncTri, "NumTri_EncTri"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumTri_EncTri, "NumTri_EncTri"), Value)
        End Set
    End Property

    Public Overridable Property Tipo_EncTri() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_EncTri, "Tipo_EncTri"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_EncTri, "Tipo_EncTri"), Value)
        End Set
    End Property

    Public Overridable Property s_Empresa_EncTri() As String
        Get
            ' String view of Empresa_EncTri, where an empty string stands for database null in
            ' both directions. A null column reads as "", and assigning "" sets the column null
            ' instead of parsing anything.
            If MyBase.IsColumnNull(ColumnNames.Empresa_EncTri) = True Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_EncTri, "Empresa_EncTri"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_EncTri)
            Else
                ' Any non-empty text is converted by SetShortAsString and then stored through the
                ' typed property, so it goes through the same GetField path.
                Me.Empresa_EncTri = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumEnc_EncTri() As String
        Get
            ' Same empty-string-as-null rule as s_Empresa_EncTri, using the Int32 conversion
            ' helpers.
            If MyBase.IsColumnNull(ColumnNames.NumEnc_EncTri) = True Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEnc_EncTri, "NumEnc_EncTri"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumEnc_EncTri)
            Else
                Me.NumEnc_EncTri = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumTri_EncTri() As String
        Get
            ' Same rule again for NumTri_EncTri. A non-empty value such as "12" is converted by
            ' SetIntegerAsString and written through NumTri_EncTri.
            If MyBase.IsColumnNull(ColumnNames.NumTri_EncTri) = True Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumTri_EncTri, "NumTri_EncTri"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumTri_EncTri)
            Else
                Me.NumTri_EncTri = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_EncTri() As String
        Get
            ' Example: after s_Tipo_EncTri = "" the column is null, so this check succeeds and the
            ' getter returns "" without calling GetByteAsString.
            If MyBase.IsColumnNull(ColumnNames.Tipo_EncTri) = True Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_EncTri, "Tipo_EncTri"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_EncTri)
            Else
                Me.Tipo_EncTri = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Holds one ADO field reference per column. The single instance in fields is handed to
    ''' GetField by every typed property.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_EncTri() As Global.UAUADODB.Field
            Get
                Return _Empresa_EncTri
            End Get
            Set(ByVal value As Global.UAUADODB.Field)
                _Empresa_EncTri = value
            End Set
        End Property
        Private _Empresa_EncTri As Global.UAUADODB.Field

        Public Property NumEnc_EncTri() As Global.UAUADODB.Field
            Get
                Return _NumEnc_EncTri
            End Get
            Set(ByVal value As Global.UAUADODB.Field)
                _NumEnc_EncTri = value
            End Set
        End Property
        Private _NumEnc_EncTri As Global.UAUADODB.Field

        Public Property NumTri_EncTri() As Global.UAUADODB.Field
            Get
                Return _NumTri_EncTri
            End Get
            Set(ByVal value As Global.UAUADODB.Field)
                _NumTri_EncTri = value
            End Set
        End Property
        Private _NumTri_EncTri As Global.UAUADODB.Field

        Public Property Tipo_EncTri() As Global.UAUADODB.Field
            Get
                Return _Tipo_EncTri
            End Get
            Set(ByVal value As Global.UAUADODB.Field)
                _Tipo_EncTri = value
            End Set
        End Property
        Private _Tipo_EncTri As Global.UAUADODB.Field

    End Class

    ''' <summary>
    ''' Stays Nothing until the Where property is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public ReadOnly Property Where() As WhereClause
        Get
            ' Built on first read and reused afterwards, so conditions added through Where
            ' accumulate on the same WhereClause until WhereClauseReset is called.
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Same lazy creation as Where; the AggregateClause is bound to this entity's Query for
            ' its whole lifetime.
            If (Me._aggregateClause Is Nothing) Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property


    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' Builds a parameterized INSERT for all four key columns, with positional ? markers rather
        ' than named variables.
        Dim cmd As Command = New CommandClass()
        Dim colValuePairs As New System.Text.StringBuilder()
        Dim colValueVariables As New System.Text.StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Parameters are appended in the same order as the column list and the ? markers. Because
        ' the markers are positional, reordering one without the other would bind values to the
        ' wrong columns.
        CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters

            colValuePairs.Append("[")
            ' The parameter names carry a leading @, which is stripped to get the bare column name
            ' placed inside brackets.
            colValuePairs.Append(p.Name.Replace("@", ""))
            colValuePairs.Append("],")

            colValueVariables.Append("?,")

        Next
        ' ToString(0, Length - 1) drops the trailing comma from each builder. CreateParameters
        ' adds four parameters, so neither builder is empty here. With the default QuerySource
        ' this yields INSERT INTO [EmpEncTributo]
        ' ([Empresa_EncTri],[NumEnc_EncTri],[NumTri_EncTri],[Tipo_EncTri]) VALUES (?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colValuePairs.ToString(0, colValuePairs.Length - 1), colValueVariables.ToString(0, colValueVariables.Length - 1))

        Return cmd

    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        ' The UPDATE text comes entirely from the base class, built from the parameter collection
        ' that CreateParameters just filled.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlDeclaraVariaveis As System.Text.StringBuilder = New System.Text.StringBuilder()

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Appends the same four parameters as CreateParameters, in the same order, before the
        ' declaration text is generated from them.
        cmd.Parameters.Append(_EmpEncTributo.Parameters.Empresa_EncTri)
        cmd.Parameters.Append(_EmpEncTributo.Parameters.NumEnc_EncTri)
        cmd.Parameters.Append(_EmpEncTributo.Parameters.NumTri_EncTri)
        cmd.Parameters.Append(_EmpEncTributo.Parameters.Tipo_EncTri)
        ' CommandText starts with the declaration text for these parameters. The DELETE, filtered
        ' by the base primary key predicate, is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Shared by the insert and update commands. Each Parameters property read calls
    ''' CriaADODBAParameter again, so the command receives freshly requested parameter entries.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_EmpEncTributo.Parameters.Empresa_EncTri)
        cmd.Parameters.Append(_EmpEncTributo.Parameters.NumEnc_EncTri)
        cmd.Parameters.Append(_EmpEncTributo.Parameters.NumTri_EncTri)
        cmd.Parameters.Append(_EmpEncTributo.Parameters.Tipo_EncTri)

    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' Lists the key column names in the same order as the parameters in CreateParameters and
        ' the arguments of LoadByPrimaryKey.
        Dim ret As String() = New String() {"Empresa_EncTri", "NumEnc_EncTri", "NumTri_EncTri", "Tipo_EncTri"}
        Return ret

    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With
    ''' RowCount 3, Index 2 calls MoveNext twice and lands on the third row. Index 5 calls
    ''' MoveNext twice and leaves the cursor on the last row. Zero or a negative Index stays
    ''' on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' Any Index at or beyond RowCount steps once per row after the first, so the cursor
        ' ends on the last row.
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            ' When RowCount is 1 or 0, the bound RowCount - 2 is below zero, so the loop runs no
            ' times and only Rewind happens. An Index of 0 on an empty set also takes this branch,
            ' since 0 >= 0.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next i

        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Index 1 runs this loop once, moving the cursor from the first row to the second.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Stays Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' The proxy is registered with Query only once, when it is first created. Every
                ' later read returns that same proxy, which is already attached to the query.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private Sub ValidaDados(ByVal objEmpEncTributoInfo As EmpEncTributoInfo)


        ' Holds the validation shared by AddNew, Insert and Alter. Any exception from
        ' ValidaDadosNotNull is rethrown with a bare Throw, which keeps its original stack trace.
        Try

            ValidaDadosNotNull(objEmpEncTributoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE( _
ByVal Empresa_EncTri As Int16, ByVal NumEnc_EncTri As Int32, ByVal NumTri_EncTri As Int32, ByVal Tipo_EncTri As Byte)

    End Sub

    Private Sub ValidaDadosNotNull(objEmpEncTributoInfo As EmpEncTributoInfo)
        Dim strMensagem As String = ""

        Try
            ' ExceptionValoresInvalidos is raised with the collected text only when strMensagem is
            ' non-empty.
            If strMensagem <> "" Then Throw New ExceptionValoresInvalidos("", strMensagem)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub AddNew(ByVal objEmpEncTributoInfo As EmpEncTributoInfo)

        Try

            ValidaDados(objEmpEncTributoInfo)

            ' When rows are already loaded, FindByPrimaryKey positions the view on the row
            ' matching the info object's key, and a new row is added only when that search ends at
            ' EOF. When a match is found, the assignments below write into the existing row
            ' instead of adding a duplicate.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objEmpEncTributoInfo)

                If MyBase.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so a new row is always added.
                MyBase.AddNew()
            End If

            ' The key values go to whichever row is now current: either the newly added row or the
            ' matching row found above.
            Me.Empresa_EncTri = objEmpEncTributoInfo.Empresa_EncTri
            Me.NumEnc_EncTri = objEmpEncTributoInfo.NumEnc_EncTri
            Me.NumTri_EncTri = objEmpEncTributoInfo.NumTri_EncTri
            Me.Tipo_EncTri = objEmpEncTributoInfo.Tipo_EncTri
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Insert(ByVal objEmpEncTributoInfo As EmpEncTributoInfo)

        Try

            ValidaDados(objEmpEncTributoInfo)
            ' Validation runs first. If it throws, the base Insert is never reached and the
            ' exception propagates unchanged.
            MyBase.Insert(objEmpEncTributoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Alter(ByVal objEmpEncTributoInfo As EmpEncTributoInfo)

        Try

            ValidaDados(objEmpEncTributoInfo)
            ' Same order as Insert: the validation runs first, and only then is the base Alter
            ' called.
            MyBase.Alter(objEmpEncTributoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Delete( _
ByVal Empresa_EncTri As Int16, ByVal NumEnc_EncTri As Int32, ByVal NumTri_EncTri As Int32, ByVal Tipo_EncTri As Byte)
        Try

            ' Copies the four key values into a fresh info object and delegates to the
            ' Delete(info) overload, so both entry points take the same path.
            ValidaDELETE(Empresa_EncTri, NumEnc_EncTri, NumTri_EncTri, Tipo_EncTri)
            Dim objInfo As New EmpEncTributoInfo
            objInfo.Empresa_EncTri = Empresa_EncTri
            objInfo.NumEnc_EncTri = NumEnc_EncTri
            objInfo.NumTri_EncTri = NumTri_EncTri
            objInfo.Tipo_EncTri = Tipo_EncTri
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objEmpEncTributoInfo As EmpEncTributoInfo)
        Dim objEmpEncTributo As New EmpEncTributo
        Try
            ValidaDELETE(objEmpEncTributoInfo.Empresa_EncTri, objEmpEncTributoInfo.NumEnc_EncTri, objEmpEncTributoInfo.NumTri_EncTri, objEmpEncTributoInfo.Tipo_EncTri)
            ' The base Delete runs first. The steps after it remove the matching row from the
            ' locally loaded set.
            MyBase.Delete(objEmpEncTributoInfo)

            ' With nothing loaded there is no local row to remove, so the method stops after the
            ' base delete.
            If Me.RowCount = 0 Then
                Exit Sub
            End If

            ' Position and filter are saved before FindByPrimaryKey moves the cursor and are
            ' restored at the end. This leaves the caller's view where it was, apart from the
            ' removed row.
            Me.ArmazenarPosicaoEFiltro()
            ' The search uses a separate copy of the key rather than the caller's object.
            Dim objInfo As New EmpEncTributoInfo
            objInfo.Empresa_EncTri = objEmpEncTributoInfo.Empresa_EncTri
            objInfo.NumEnc_EncTri = objEmpEncTributoInfo.NumEnc_EncTri
            objInfo.NumTri_EncTri = objEmpEncTributoInfo.NumTri_EncTri
            objInfo.Tipo_EncTri = objEmpEncTributoInfo.Tipo_EncTri
            MyBase.FindByPrimaryKey(objInfo)

            ' Only a found row is removed. adAffectCurrent limits the view delete to the current
            ' row, and the same value is passed to AcceptChanges.
            If MyBase.DefaultView.EOF = False Then
                MyBase.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            Me.RestaurarPosicaoFiltro()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the current row's key as an info object. When BOF or EOF is true there is no
    ''' current row, and the object comes back with default field values.
    ''' </summary>
    Public Function GetInfoData() As EmpEncTributoInfo

        Dim objInfo As New EmpEncTributoInfo

        If MyBase.DefaultView.EOF OrElse MyBase.DefaultView.BOF Then
            Return objInfo
        End If
        ' These values are read through the typed properties, so they come from the current row of
        ' the view.
        objInfo.Empresa_EncTri = Empresa_EncTri
        objInfo.NumEnc_EncTri = NumEnc_EncTri
        objInfo.NumTri_EncTri = NumTri_EncTri
        objInfo.Tipo_EncTri = Tipo_EncTri
        Return objInfo

    End Function


    ''' <summary>
    ''' Each property read calls CriaADODBAParameter again instead of returning a stored object.
    ''' Each SqlDbType matches its property type: SmallInt for Int16, Int for Int32 and TinyInt for
    ''' Byte. The names carry the @ prefix that GetInsertCommand and AddJoinCondition strip off.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Empresa_EncTri() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_EncTri", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumEnc_EncTri() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEnc_EncTri", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumTri_EncTri() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumTri_EncTri", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_EncTri() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_EncTri", SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Instance properties returning the same names as the ColumnNames constants, reached through
    ''' ColumnNamesCOM. The ComClass attribute exposes this class to COM.
    ''' </summary>
    <ComClass()> Public Class EmpEncTributoColumnNames

        Public ReadOnly Property Empresa_EncTri() As String
            Get
                Return "Empresa_EncTri"
            End Get
        End Property

        Public ReadOnly Property NumEnc_EncTri() As String
            Get
                Return "NumEnc_EncTri"
            End Get
        End Property

        Public ReadOnly Property NumTri_EncTri() As String
            Get
                Return "NumTri_EncTri"
            End Get
        End Property

        Public ReadOnly Property Tipo_EncTri() As String
            Get
                Return "Tipo_EncTri"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constant column names used by the string properties' null checks and by the where, aggregate
    ''' and join builders.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Empresa_EncTri As String = "Empresa_EncTri"
        Public Const NumEnc_EncTri As String = "NumEnc_EncTri"
        Public Const NumTri_EncTri As String = "NumTri_EncTri"
        Public Const Tipo_EncTri As String = "Tipo_EncTri"

    End Class



    ''' <summary>
    ''' Builds equality conditions on the key columns and registers them on the owning entity's
    ''' Query.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Created once per WhereClause. It holds a back reference so it can reach the
                ' clause's private entity.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every property read builds a new Equal WhereParameter and adds it to the entity's Query
        ''' under QuerySource, so reading one property twice registers two conditions. The cached
        ''' properties of WhereClause exist to avoid that.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_EncTri() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_EncTri, Parameters.Empresa_EncTri, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEnc_EncTri() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEnc_EncTri, Parameters.NumEnc_EncTri, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTri_EncTri() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTri_EncTri, Parameters.NumTri_EncTri, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_EncTri() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_EncTri, Parameters.Tipo_EncTri, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        Public ReadOnly Property Empresa_EncTri() As WhereParameter
            Get
                ' The first read registers a condition through TearOff and caches it. Later reads
                ' return that same registered object instead of adding another.
                If Me._Empresa_EncTri_W Is Nothing Then
                    Me._Empresa_EncTri_W = TearOff.Empresa_EncTri
                End If
                Return Me._Empresa_EncTri_W
            End Get
        End Property

        Public ReadOnly Property NumEnc_EncTri() As WhereParameter
            Get
                If Me._NumEnc_EncTri_W Is Nothing Then
                    Me._NumEnc_EncTri_W = TearOff.NumEnc_EncTri
                End If
                Return Me._NumEnc_EncTri_W
            End Get
        End Property

        Public ReadOnly Property NumTri_EncTri() As WhereParameter
            Get
                If Me._NumTri_EncTri_W Is Nothing Then
                    Me._NumTri_EncTri_W = TearOff.NumTri_EncTri
                End If
                Return Me._NumTri_EncTri_W
            End Get
        End Property

        Public ReadOnly Property Tipo_EncTri() As WhereParameter
            Get
                If Me._Tipo_EncTri_W Is Nothing Then
                    Me._Tipo_EncTri_W = TearOff.Tipo_EncTri
                End If
                Return Me._Tipo_EncTri_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's where list together. Clearing only
        ''' the cache would leave old conditions in the query, and flushing only the query would
        ''' leave cached objects that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Empresa_EncTri_W = Nothing
            Me._NumEnc_EncTri_W = Nothing
            Me._NumTri_EncTri_W = Nothing
            Me._Tipo_EncTri_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Empresa_EncTri_W As WhereParameter = Nothing
        Private _NumEnc_EncTri_W As WhereParameter = Nothing
        Private _NumTri_EncTri_W As WhereParameter = Nothing
        Private _Tipo_EncTri_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

    End Class

    ''' <summary>
    ''' Same caching pattern as WhereClause, but its parameters go to AddAggregateParameter and are
    ''' not tied to QuerySource.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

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


        ''' <summary>
        ''' Each property read creates a new AggregateParameter and adds it to the Query, so
        ''' repeated reads here add repeated aggregates.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_EncTri() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_EncTri, Parameters.Empresa_EncTri)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEnc_EncTri() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEnc_EncTri, Parameters.NumEnc_EncTri)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTri_EncTri() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTri_EncTri, Parameters.NumTri_EncTri)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_EncTri() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_EncTri, Parameters.Tipo_EncTri)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property Empresa_EncTri() As AggregateParameter
            Get
                ' Caches the first aggregate registered for this column, so later reads reuse it
                ' instead of registering another.
                If Me._Empresa_EncTri_W Is Nothing Then
                    Me._Empresa_EncTri_W = TearOff.Empresa_EncTri
                End If
                Return Me._Empresa_EncTri_W
            End Get
        End Property

        Public ReadOnly Property NumEnc_EncTri() As AggregateParameter
            Get
                If Me._NumEnc_EncTri_W Is Nothing Then
                    Me._NumEnc_EncTri_W = TearOff.NumEnc_EncTri
                End If
                Return Me._NumEnc_EncTri_W
            End Get
        End Property

        Public ReadOnly Property NumTri_EncTri() As AggregateParameter
            Get
                If Me._NumTri_EncTri_W Is Nothing Then
                    Me._NumTri_EncTri_W = TearOff.NumTri_EncTri
                End If
                Return Me._NumTri_EncTri_W
            End Get
        End Property

        Public ReadOnly Property Tipo_EncTri() As AggregateParameter
            Get
                If Me._Tipo_EncTri_W Is Nothing Then
                    Me._Tipo_EncTri_W = TearOff.Tipo_EncTri
                End If
                Return Me._Tipo_EncTri_W
            End Get
        End Property

        ''' <summary>
        ''' Resets the cached aggregates and flushes the Query's aggregate list in one step, for the
        ''' same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Empresa_EncTri_W = Nothing
            Me._NumEnc_EncTri_W = Nothing
            Me._NumTri_EncTri_W = Nothing
            Me._Tipo_EncTri_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Empresa_EncTri_W As AggregateParameter = Nothing
        Private _NumEnc_EncTri_W As AggregateParameter = Nothing
        Private _NumTri_EncTri_W As AggregateParameter = Nothing
        Private _Tipo_EncTri_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Its conditions live in that JoinParameter's
    ''' JoinConditions dictionary, keyed by column name.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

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

        Public Sub AddResultColumn(ByVal ColumnName As String)

            ' Result columns are stored on the JoinParameter itself, so they persist even though
            ' JoinClause wrappers are rebuilt on each lookup.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Empties the dictionary and the four cached conditions together. A later property read
        ''' then creates and registers a fresh condition instead of returning one that is no longer
        ''' in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_EncTri_J = Nothing
            Me._NumEnc_EncTri_J = Nothing
            Me._NumTri_EncTri_J = Nothing
            Me._Tipo_EncTri_J = Nothing

        End Sub


        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim condition As JoinCondition

            Dim _columName As String

            ' Without a FromJoinClause the key is the bare column name; with one it is qualified
            ' by that clause's alias. For example, alias E and @Tipo_EncTri give
            ' [E].[Tipo_EncTri].
            If FromJoinClause Is Nothing Then
                _columName = ColumnParameter.Name.Replace("@", "")
            Else
                _columName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition under that key is returned as it is, so Operand only takes
            ' effect when the condition is first created.
            If (Me._joinparameter.JoinConditions.ContainsKey(_columName)) Then
                condition = Me._joinparameter.JoinConditions(_columName)

            Else
                condition = New JoinCondition(_columName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition

        End Function

        Public ReadOnly Property Empresa_EncTri() As JoinCondition
            Get
                ' The first read fetches the condition through TearOff and caches it in this
                ' wrapper; later reads on the same wrapper skip the dictionary lookup.
                If Me._Empresa_EncTri_J Is Nothing Then
                    Me._Empresa_EncTri_J = TearOff.Empresa_EncTri
                End If
                Return Me._Empresa_EncTri_J
            End Get
        End Property

        Public ReadOnly Property NumEnc_EncTri() As JoinCondition
            Get
                If Me._NumEnc_EncTri_J Is Nothing Then
                    Me._NumEnc_EncTri_J = TearOff.NumEnc_EncTri
                End If
                Return Me._NumEnc_EncTri_J
            End Get
        End Property

        Public ReadOnly Property NumTri_EncTri() As JoinCondition
            Get
                If Me._NumTri_EncTri_J Is Nothing Then
                    Me._NumTri_EncTri_J = TearOff.NumTri_EncTri
                End If
                Return Me._NumTri_EncTri_J
            End Get
        End Property

        Public ReadOnly Property Tipo_EncTri() As JoinCondition
            Get
                If Me._Tipo_EncTri_J Is Nothing Then
                    Me._Tipo_EncTri_J = TearOff.Tipo_EncTri
                End If
                Return Me._Tipo_EncTri_J
            End Get
        End Property

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these look up the dictionary first and reuse
        ''' any condition already stored under the plain column name, so repeated reads never add
        ''' duplicates. New conditions carry the table name EmpEncTributo.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_EncTri() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_EncTri) Then
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_EncTri)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_EncTri, Parameters.Empresa_EncTri, "", WhereParameter.Operand.Equal, False, Nothing, "EmpEncTributo")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEnc_EncTri() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEnc_EncTri) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumEnc_EncTri)
                    Else
                        where = New JoinCondition(ColumnNames.NumEnc_EncTri, Parameters.NumEnc_EncTri, "", WhereParameter.Operand.Equal, False, Nothing, "EmpEncTributo")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTri_EncTri() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTri_EncTri) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumTri_EncTri)
                    Else
                        where = New JoinCondition(ColumnNames.NumTri_EncTri, Parameters.NumTri_EncTri, "", WhereParameter.Operand.Equal, False, Nothing, "EmpEncTributo")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_EncTri() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_EncTri) Then
                        where = Me._clause.JoinConditions(ColumnNames.Tipo_EncTri)
                    Else
                        where = New JoinCondition(ColumnNames.Tipo_EncTri, Parameters.Tipo_EncTri, "", WhereParameter.Operand.Equal, False, Nothing, "EmpEncTributo")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        Private _Empresa_EncTri_J As JoinCondition = Nothing
        Private _NumEnc_EncTri_J As JoinCondition = Nothing
        Private _NumTri_EncTri_J As JoinCondition = Nothing
        Private _Tipo_EncTri_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

    <ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter


        ''' <summary>
        ''' Shadows the base indexer so that it wraps the stored JoinParameter in a JoinClause. An
        ''' unknown alias returns Nothing rather than raising an error.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

            Get

                If MyBase.Contains(JoinedAlias) Then

                    ' A new JoinClause is built on every read, so its cached condition fields last
                    ' only as long as that wrapper. The conditions themselves persist in the
                    ' JoinParameter and are found again by TearOff.
                    Return New JoinClause(MyBase.Item(JoinedAlias))

                Else

                    Return Nothing

                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The single MyFields instance whose slots every typed column property passes to GetField.
    ''' </summary>
    Private fields As New MyFields()

End Class
