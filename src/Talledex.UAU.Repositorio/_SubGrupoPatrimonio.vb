' Data access for the SubGrupoPatrimonio table, holding the loaded rows in an ADODB recordset
' through the SqlClientEntity base class. Load methods run SELECT text through LoadFromSql. Typed
' and string properties then read and write the five columns of the current row. AddNew, Insert,
' Alter and Delete take a SubGrupoPatrimonioInfo, validate it and hand it to the base. The
' Get*Command overrides build INSERT, UPDATE and DELETE commands with positional "?" parameters
' taken from the Parameters class. WhereClause, AggregateClause and JoinsProxy are created on
' first use and register filters, aggregates and joins on the entity's Query object, where they
' stay until reset.
#Region "Imports dos Namespaces"

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports UAUADODBUtil = Talledex.UAU.DAL.UAUADODBUtil

Imports Talledex.UAU.DAL.DataAccess
Imports Talledex.UAU.DAL.DynamicQuery

#End Region

#Region " SubGrupoPatrimonio "

''' <summary>
''' MustInherit, so instances come from a subclass. QuerySource, set in the constructor, is the
''' table name that every SQL string and where parameter in this class reads.
''' </summary>
Public MustInherit Class _SubGrupoPatrimonio
    Inherits SqlClientEntity

#Region " QuerySource "

    ''' <summary>
    ''' QuerySource must be set before any load, command or where clause is used, because each of
    ''' them builds its table name from it.
    ''' </summary>
    Public Sub New()
        MyBase.QuerySource = "SubGrupoPatrimonio"
    End Sub

    ''' <summary>
    ''' Forwards to the base unchanged. The Info overload further down calls MyBase.AddNew directly,
    ''' not this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes no parameters because the text has no placeholders. The Boolean comes straight from
    ''' LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds the parameter declarations with CriaDeclaracaoParametros, then the SELECT, then the
    ''' base's primary-key condition. The key value travels in the ListDictionary, keyed by the
    ''' Codigo_SubGrPat parameter object.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_SubGrPat As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim _WhereString As String = ""

        parameters.Add(_SubGrupoPatrimonio.Parameters.Codigo_SubGrPat, Codigo_SubGrPat)
        Dim sqlString As String
        sqlString = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' _WhereString is still "" here, so the text ends in "WHERE ". The condition is added only
        ' at the LoadFromSql call, after GetWherePrimaryKey fills it. Moving that assignment above
        ' this line would put the condition in twice.
        sqlString = sqlString & "SELECT * FROM [" + QuerySource + "] WHERE " + _WhereString

        _WhereString = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlString + _WhereString, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cached after the first call, so each entity hands out one column-name object. ColumnNames is
    ''' ComVisible(False), so COM callers get the same names through this ComClass instance instead.
    ''' </summary>
    Private arl As _SubGrupoPatrimonio.SubGrupoPatrimonioColumnNames
    Public Function ColumnNamesCOM() As _SubGrupoPatrimonio.SubGrupoPatrimonioColumnNames
        If arl Is Nothing Then
            arl = New _SubGrupoPatrimonio.SubGrupoPatrimonioColumnNames
        End If
        Return arl
    End Function

#End Region

#Region " Colunas "

    ''' <summary>
    ''' Each typed property passes both its MyFields slot and its column name to GetField, then
    ''' converts the result with the matching Get/Set helper. The s_ properties below give a string
    ''' view of the same columns.
    ''' </summary>
    Public Overridable Property Codigo_SubGrPat() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Codigo_SubGrPat, ColumnNames.Codigo_SubGrPat))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Codigo_SubGrPat, ColumnNames.Codigo_SubGrPat), Value)
        End Set
    End Property

    Public Overridable Property Descricao_SubGrPat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_SubGrPat, ColumnNames.Descricao_SubGrPat))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_SubGrPat, ColumnNames.Descricao_SubGrPat), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_SubGrPat() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_SubGrPat, ColumnNames.DataAlt_SubGrPat))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_SubGrPat, ColumnNames.DataAlt_SubGrPat), Value)
        End Set
    End Property

    Public Overridable Property CodGrPat_SubGrPat() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodGrPat_SubGrPat, ColumnNames.CodGrPat_SubGrPat))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.CodGrPat_SubGrPat, ColumnNames.CodGrPat_SubGrPat), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_SubGrPat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_SubGrPat, ColumnNames.UsrAlt_SubGrPat))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_SubGrPat, ColumnNames.UsrAlt_SubGrPat), Value)
        End Set
    End Property

    ''' <summary>
    ''' String views map database null to "" when read, and "" to null when written. Any other text
    ''' is converted and written through the typed setter. For example, s_Codigo_SubGrPat = "42"
    ''' goes through SetIntegerAsString("42") and then Codigo_SubGrPat.
    ''' </summary>
    Public Overridable Property s_Codigo_SubGrPat() As String
        Get
            If Me.IsColumnNull(ColumnNames.Codigo_SubGrPat) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Codigo_SubGrPat, ColumnNames.Codigo_SubGrPat))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's string = treats Nothing as equal to String.Empty, so assigning Nothing also
            ' sets the column to null.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Codigo_SubGrPat)
            Else
                Me.Codigo_SubGrPat = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_SubGrPat() As String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_SubGrPat) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_SubGrPat, ColumnNames.Descricao_SubGrPat))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Descricao_SubGrPat)
            Else
                Me.Descricao_SubGrPat = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_SubGrPat() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_SubGrPat) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_SubGrPat, ColumnNames.DataAlt_SubGrPat))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataAlt_SubGrPat)
            Else
                Me.DataAlt_SubGrPat = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodGrPat_SubGrPat() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodGrPat_SubGrPat) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodGrPat_SubGrPat, ColumnNames.CodGrPat_SubGrPat))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodGrPat_SubGrPat)
            Else
                Me.CodGrPat_SubGrPat = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_SubGrPat() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_SubGrPat) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_SubGrPat, ColumnNames.UsrAlt_SubGrPat))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_SubGrPat)
            Else
                Me.UsrAlt_SubGrPat = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region " Where Clause "

    ''' <summary>
    ''' One WhereClause per entity, created on first access. Its cached where parameters live on
    ''' until WhereClauseReset is called.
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
    ''' Same lazy, per-entity pattern as Where. Aggregates stay registered on Query until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get

    End Property

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region " Fill "

    ''' <summary>
    ''' A single MyFields per entity. Its Field slots are what every column property passes to
    ''' GetField.
    ''' </summary>
    Private fields As New MyFields

#End Region


#Region "Commands Methods"

#Region "Insert Command"

    ''' <summary>
    ''' The column list and the placeholders come from the same loop over CreateParameters, so their
    ''' order always matches the parameter order. With the five parameters this gives
    ''' "[Codigo_SubGrPat],...,[UsrAlt_SubGrPat]" and "?,?,?,?,?".
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim _sb As New System.Text.StringBuilder()
        Dim _param As New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        For Each _parameter As Parameter In cmd.Parameters
            _sb.Append("[")
            ' Turns a parameter name such as "@Codigo_SubGrPat" into the bare column name
            ' Codigo_SubGrPat for the bracketed column list.
            _sb.Append(_parameter.Name.Replace("@", ""))
            _sb.Append("],")
            _param.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both builders. CreateParameters
        ' always appends five parameters, so neither builder is empty when this runs.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
                                         _sb.ToString(0, _sb.Length - 1), _param.ToString(0, _param.Length - 1))

        Return cmd

    End Function

#End Region

#Region "Update Command"

    ''' <summary>
    ''' Uses the same five parameters as the insert. The SET and WHERE text comes from the base's
    ''' GetSQLUpdate, built from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

#End Region

#Region "Delete Command"

    ''' <summary>
    ''' Only the key parameter is appended, so the DELETE text is the parameter declarations
    ''' followed by the base's primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim _sb As New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_SubGrupoPatrimonio.Parameters.Codigo_SubGrPat)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

#End Region

#Region "Command Parameters Creation"

    ''' <summary>
    ''' The append order fixes the order of the "?" placeholders, and both the insert and the update
    ''' rely on it. Each Parameters property calls the factory again on every get.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_SubGrupoPatrimonio.Parameters.Codigo_SubGrPat)
        cmd.Parameters.Append(_SubGrupoPatrimonio.Parameters.Descricao_SubGrPat)
        cmd.Parameters.Append(_SubGrupoPatrimonio.Parameters.DataAlt_SubGrPat)
        cmd.Parameters.Append(_SubGrupoPatrimonio.Parameters.CodGrPat_SubGrPat)
        cmd.Parameters.Append(_SubGrupoPatrimonio.Parameters.UsrAlt_SubGrPat)

    End Sub

#End Region

#End Region

#Region "PrimaryKey Methods"

    ''' <summary>
    ''' Codigo_SubGrPat is the single key column. The name must match the parameter used by
    ''' LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Codigo_SubGrPat"}

    End Function

#End Region

#Region "Methods"

    Public Sub Item(ByVal Index As Integer)

        ' Any index at or beyond RowCount moves RowCount - 1 times from the first row,
        ' which leaves the cursor on the last row. Negative indexes and zero both land on
        ' the first row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' Runs RowCount - 1 times. With RowCount = 5 it makes 4 moves, ending on the fifth
            ' row. With RowCount = 0 the range 0 To -2 is empty, so only Rewind runs.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            ' Index 2 with 5 rows: Rewind, then i = 0 and 1 make two moves, landing on the third
            ' row, so indexes are zero-based.
            MyBase.Rewind()
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub

#End Region

#Region " Joined Objects "

    ''' <summary>
    ''' The proxy is created and registered with Query.SetJoins only once. Later gets return the
    ''' same proxy, so joins added through it stay on this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy

        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(DirectCast(_joins, ListJoinsParameter))
            End If
            Return _joins
        End Get

    End Property

    Private _joins As JoinsProxy = Nothing
#End Region


#Region "Métodos Para Cadastrar"

    ''' <summary>
    ''' Only the not-null checks run. The bare Throw rethrows with the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objSubGrupoPatrimonioInfo As SubGrupoPatrimonioInfo)
        Try
            ValidaDadosNotNull(objSubGrupoPatrimonioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_SubGrPat As Integer)

    End Sub

    ''' <summary>
    ''' Gathers the names of every missing value into one comma-separated list and throws once. For
    ''' example, a missing description and user give "Descricao_SubGrPat,UsrAlt_SubGrPat,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objSubGrupoPatrimonioInfo As SubGrupoPatrimonioInfo)

        Dim verificador As String = ""

        Try
            If objSubGrupoPatrimonioInfo.Descricao_SubGrPat Is Nothing Then verificador += "Descricao_SubGrPat,"
            If objSubGrupoPatrimonioInfo.DataAlt_SubGrPat = "#12:00:00 AM#" Then verificador += "DataAlt_SubGrPat,"
            If objSubGrupoPatrimonioInfo.UsrAlt_SubGrPat Is Nothing Then verificador += "UsrAlt_SubGrPat,"
            If verificador <> "" Then
                Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("", verificador)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' ** *****************************************************
    ' ** ***** Cadastro e Alteração
    ' ** *****************************************************
    Public Overloads Sub AddNew(ByVal objSubGrupoPatrimonioInfo As Talledex.UAU.Repositorio.SubGrupoPatrimonioInfo)
        ' Works as insert-or-overwrite on the loaded recordset. With rows loaded it looks up the
        ' Info's key: EOF means no match, so a new row is added; otherwise the matched current row
        ' is overwritten. With no rows it always adds a new row. All five values are then copied
        ' in.
        Try
            ValidaDados(objSubGrupoPatrimonioInfo)

            If Not MyBase.RowCount = 0 Then
                MyBase.FindByPrimaryKey(objSubGrupoPatrimonioInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.Codigo_SubGrPat = objSubGrupoPatrimonioInfo.Codigo_SubGrPat
            Me.Descricao_SubGrPat = objSubGrupoPatrimonioInfo.Descricao_SubGrPat
            Me.DataAlt_SubGrPat = objSubGrupoPatrimonioInfo.DataAlt_SubGrPat
            Me.CodGrPat_SubGrPat = objSubGrupoPatrimonioInfo.CodGrPat_SubGrPat
            Me.UsrAlt_SubGrPat = objSubGrupoPatrimonioInfo.UsrAlt_SubGrPat
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an Info missing the required values never reaches
    ''' the database call.
    ''' </summary>
    Public Sub Insert(ByVal objSubGrupoPatrimonioInfo As Talledex.UAU.Repositorio.SubGrupoPatrimonioInfo)
        Try
            ValidaDados(objSubGrupoPatrimonioInfo)
            MyBase.Insert(objSubGrupoPatrimonioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validate first, then the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objSubGrupoPatrimonioInfo As Talledex.UAU.Repositorio.SubGrupoPatrimonioInfo)
        Try
            ValidaDados(objSubGrupoPatrimonioInfo)
            MyBase.Alter(objSubGrupoPatrimonioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' ** *****************************************************
    ' ** ***** Exclusão
    ' ** *****************************************************

    Public Overloads Sub Delete(ByVal Codigo_SubGrPat As Integer)
        ' Builds an Info carrying only the key and forwards it to the Info overload. The other
        ' fields keep their default values.
        Try
            ValidaDELETE(Codigo_SubGrPat)

            Dim objInfoTemp As SubGrupoPatrimonioInfo = New SubGrupoPatrimonioInfo
            objInfoTemp.Codigo_SubGrPat = Codigo_SubGrPat
            Delete(objInfoTemp)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base first, then removes the same row from the loaded recordset. If
    ''' nothing is loaded, or the key has no loaded match, the recordset is left as it was.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objSubGrupoPatrimonioInfo As Talledex.UAU.Repositorio.SubGrupoPatrimonioInfo)
        Dim objSubGrupoPatrimonio As New SubGrupoPatrimonio
        Try
            ValidaDELETE(objSubGrupoPatrimonioInfo.Codigo_SubGrPat)

            MyBase.Delete(objSubGrupoPatrimonioInfo)

            If Not MyBase.RowCount = 0 Then
                ' Saves the cursor position and filter so that RestaurarPosicaoFiltro can put them
                ' back after the lookup moves the cursor. If an exception is raised in between,
                ' the restore is skipped.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfoTemp As SubGrupoPatrimonioInfo = New SubGrupoPatrimonioInfo
                objInfoTemp.Codigo_SubGrPat = objSubGrupoPatrimonioInfo.Codigo_SubGrPat
                MyBase.FindByPrimaryKey(objInfoTemp)

                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepts only the local removal of the current row, since MyBase.Delete has
                    ' already handled the database side.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' ** *****************************************************
    ' ** ***** Carrega Info
    ' ** *****************************************************

    Public Function GetInfoData() As SubGrupoPatrimonioInfo

        ' A new object is built on every call, so later cursor moves do not change one already
        ' returned.
        Dim objInfo As SubGrupoPatrimonioInfo = New SubGrupoPatrimonioInfo

        ' Fields are copied only when the cursor is at neither EOF nor BOF. When they are not
        ' copied, the returned object keeps its default values instead of the method throwing.
        If ((Not Me.DefaultView.EOF) AndAlso Not Me.DefaultView.BOF) Then
            objInfo.Codigo_SubGrPat = Me.Codigo_SubGrPat
            objInfo.Descricao_SubGrPat = Me.Descricao_SubGrPat
            objInfo.DataAlt_SubGrPat = Me.DataAlt_SubGrPat
            objInfo.CodGrPat_SubGrPat = Me.CodGrPat_SubGrPat
            objInfo.UsrAlt_SubGrPat = Me.UsrAlt_SubGrPat
        End If
        Return objInfo

    End Function


#End Region


#Region "Parameters"
    ''' <summary>
    ''' One ADODB Field slot per column, filled and read only through GetField in the column
    ''' properties.
    ''' </summary>
    Private Class MyFields
        Public Property Codigo_SubGrPat As UAUADODB.Field
        Public Property Descricao_SubGrPat As UAUADODB.Field
        Public Property DataAlt_SubGrPat As UAUADODB.Field
        Public Property CodGrPat_SubGrPat As UAUADODB.Field
        Public Property UsrAlt_SubGrPat As UAUADODB.Field
    End Class
    ''' <summary>
    ''' Parameter names carry the "@" prefix that the insert and join code strip off. VarChar sizes
    ''' are 180 for the description and 8 for the user. The Int and DateTime parameters pass size 0.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Codigo_SubGrPat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_SubGrPat", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_SubGrPat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_SubGrPat", SqlDbType.VarChar, 180)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_SubGrPat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_SubGrPat", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodGrPat_SubGrPat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodGrPat_SubGrPat", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_SubGrPat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_SubGrPat", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible twin of ColumnNames, exposing the same names as instance properties.
    ''' </summary>
    <ComClass()>
    Public Class SubGrupoPatrimonioColumnNames

        Public ReadOnly Property Codigo_SubGrPat As String
            Get
                Return "Codigo_SubGrPat"
            End Get
        End Property


        Public ReadOnly Property Descricao_SubGrPat As String
            Get
                Return "Descricao_SubGrPat"
            End Get
        End Property


        Public ReadOnly Property DataAlt_SubGrPat As String
            Get
                Return "DataAlt_SubGrPat"
            End Get
        End Property


        Public ReadOnly Property CodGrPat_SubGrPat As String
            Get
                Return "CodGrPat_SubGrPat"
            End Get
        End Property


        Public ReadOnly Property UsrAlt_SubGrPat As String
            Get
                Return "UsrAlt_SubGrPat"
            End Get
        End Property

    End Class

    ''' <summary>The tables SubGrupoPatrimonio is joined with, by the name each join is added under.</summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Relations
        Public Const GrupoPatrimonio As String = "GrupoPatrimonio"
    End Class

    ''' <summary>
    ''' These constants key IsColumnNull, SetColumnNull, GetField, the where and aggregate
    ''' parameters and the join-condition lookups, so they must match the table's column names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
        Public Const Codigo_SubGrPat As String = "Codigo_SubGrPat"
        Public Const Descricao_SubGrPat As String = "Descricao_SubGrPat"
        Public Const DataAlt_SubGrPat As String = "DataAlt_SubGrPat"
        Public Const CodGrPat_SubGrPat As String = "CodGrPat_SubGrPat"
        Public Const UsrAlt_SubGrPat As String = "UsrAlt_SubGrPat"
    End Class

#End Region

    ''' <summary>
    ''' The column properties cache their first WhereParameter, so repeated access reuses one Equal
    ''' condition per column. Calling TearOff directly registers a further condition each time.
    ''' WhereClauseReset clears the caches and the query's where parameters together.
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

        Public ReadOnly Property Codigo_SubGrPat() As WhereParameter
            Get
                If _Codigo_SubGrPat_W Is Nothing Then
                    _Codigo_SubGrPat_W = TearOff.Codigo_SubGrPat
                End If
                Return _Codigo_SubGrPat_W
            End Get
        End Property

        Public ReadOnly Property Descricao_SubGrPat() As WhereParameter
            Get
                If _Descricao_SubGrPat_W Is Nothing Then
                    _Descricao_SubGrPat_W = TearOff.Descricao_SubGrPat
                End If
                Return _Descricao_SubGrPat_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_SubGrPat() As WhereParameter
            Get
                If _DataAlt_SubGrPat_W Is Nothing Then
                    _DataAlt_SubGrPat_W = TearOff.DataAlt_SubGrPat
                End If
                Return _DataAlt_SubGrPat_W
            End Get
        End Property

        Public ReadOnly Property CodGrPat_SubGrPat() As WhereParameter
            Get
                If _CodGrPat_SubGrPat_W Is Nothing Then
                    _CodGrPat_SubGrPat_W = TearOff.CodGrPat_SubGrPat
                End If
                Return _CodGrPat_SubGrPat_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_SubGrPat() As WhereParameter
            Get
                If _UsrAlt_SubGrPat_W Is Nothing Then
                    _UsrAlt_SubGrPat_W = TearOff.UsrAlt_SubGrPat
                End If
                Return _UsrAlt_SubGrPat_W
            End Get
        End Property

        Public Sub WhereClauseReset()

            _Codigo_SubGrPat_W = Nothing
            _Descricao_SubGrPat_W = Nothing
            _DataAlt_SubGrPat_W = Nothing
            _CodGrPat_SubGrPat_W = Nothing
            _UsrAlt_SubGrPat_W = Nothing
            ' Clearing only the caches would leave the old conditions on the query. Flushing there
            ' as well means the next property access starts a fresh condition.
            Me._entity.Query.FlushWhereParameters()

        End Sub
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_SubGrPat() As WhereParameter
                Get
                    ' Every get builds a new Equal parameter and registers it on the entity's
                    ' query under QuerySource, so two reads of this property add two conditions.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_SubGrPat, Parameters.Codigo_SubGrPat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_SubGrPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_SubGrPat, Parameters.Descricao_SubGrPat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_SubGrPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_SubGrPat, Parameters.DataAlt_SubGrPat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodGrPat_SubGrPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodGrPat_SubGrPat, Parameters.CodGrPat_SubGrPat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_SubGrPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_SubGrPat, Parameters.UsrAlt_SubGrPat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        Private _Codigo_SubGrPat_W As WhereParameter = Nothing
        Private _Descricao_SubGrPat_W As WhereParameter = Nothing
        Private _DataAlt_SubGrPat_W As WhereParameter = Nothing
        Private _CodGrPat_SubGrPat_W As WhereParameter = Nothing
        Private _UsrAlt_SubGrPat_W As WhereParameter = Nothing

        Private _tearOff As TearOffWhereParameter
        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' Same shape as WhereClause, but registered with AddAggregateParameter. The cached properties
    ''' add one aggregate per column until AggregateClauseReset.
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

        Public ReadOnly Property Codigo_SubGrPat() As AggregateParameter
            Get
                If _Codigo_SubGrPat_W Is Nothing Then
                    _Codigo_SubGrPat_W = TearOff.Codigo_SubGrPat
                End If
                Return _Codigo_SubGrPat_W
            End Get
        End Property

        Public ReadOnly Property Descricao_SubGrPat() As AggregateParameter
            Get
                If _Descricao_SubGrPat_W Is Nothing Then
                    _Descricao_SubGrPat_W = TearOff.Descricao_SubGrPat
                End If
                Return _Descricao_SubGrPat_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_SubGrPat() As AggregateParameter
            Get
                If _DataAlt_SubGrPat_W Is Nothing Then
                    _DataAlt_SubGrPat_W = TearOff.DataAlt_SubGrPat
                End If
                Return _DataAlt_SubGrPat_W
            End Get
        End Property

        Public ReadOnly Property CodGrPat_SubGrPat() As AggregateParameter
            Get
                If _CodGrPat_SubGrPat_W Is Nothing Then
                    _CodGrPat_SubGrPat_W = TearOff.CodGrPat_SubGrPat
                End If
                Return _CodGrPat_SubGrPat_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_SubGrPat() As AggregateParameter
            Get
                If _UsrAlt_SubGrPat_W Is Nothing Then
                    _UsrAlt_SubGrPat_W = TearOff.UsrAlt_SubGrPat
                End If
                Return _UsrAlt_SubGrPat_W
            End Get
        End Property

        Public Sub AggregateClauseReset()
            _Codigo_SubGrPat_W = Nothing
            _Descricao_SubGrPat_W = Nothing
            _DataAlt_SubGrPat_W = Nothing
            _CodGrPat_SubGrPat_W = Nothing
            _UsrAlt_SubGrPat_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_SubGrPat() As AggregateParameter
                Get
                    ' Every get creates and registers another aggregate. Only the cached property
                    ' in AggregateClause limits it to one.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_SubGrPat, Parameters.Codigo_SubGrPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_SubGrPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_SubGrPat, Parameters.Descricao_SubGrPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_SubGrPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_SubGrPat, Parameters.DataAlt_SubGrPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodGrPat_SubGrPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodGrPat_SubGrPat, Parameters.CodGrPat_SubGrPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_SubGrPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_SubGrPat, Parameters.UsrAlt_SubGrPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        Private _Codigo_SubGrPat_W As AggregateParameter = Nothing
        Private _Descricao_SubGrPat_W As AggregateParameter = Nothing
        Private _DataAlt_SubGrPat_W As AggregateParameter = Nothing
        Private _CodGrPat_SubGrPat_W As AggregateParameter = Nothing
        Private _UsrAlt_SubGrPat_W As AggregateParameter = Nothing

        Private _tearOff As TearOffAggregateParameter
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Wraps a JoinParameter whose JoinConditions dictionary holds the conditions by key. The
    ''' cached _J fields only spare lookups; the dictionary is what keeps the conditions.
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

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached conditions together, so a later property read
        ''' creates a new condition instead of returning one no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_SubGrPat_J = Nothing
            Me._Descricao_SubGrPat_J = Nothing
            Me._DataAlt_SubGrPat_J = Nothing
            Me._CodGrPat_SubGrPat_J = Nothing
            Me._UsrAlt_SubGrPat_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim newKey As String
            If FromJoinClause Is Nothing Then
                newKey = ColumnParameter.Name.Replace("@", "")
            Else
                newKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(newKey) Then
                condition = Me._joinparameter.JoinConditions(newKey)
            Else
                condition = New JoinCondition(newKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        Public ReadOnly Property Codigo_SubGrPat() As JoinCondition
            Get
                If _Codigo_SubGrPat_J Is Nothing Then
                    _Codigo_SubGrPat_J = TearOff.Codigo_SubGrPat
                End If
                Return _Codigo_SubGrPat_J
            End Get
        End Property

        Public ReadOnly Property Descricao_SubGrPat() As JoinCondition
            Get
                If _Descricao_SubGrPat_J Is Nothing Then
                    _Descricao_SubGrPat_J = TearOff.Descricao_SubGrPat
                End If
                Return _Descricao_SubGrPat_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_SubGrPat() As JoinCondition
            Get
                If _DataAlt_SubGrPat_J Is Nothing Then
                    _DataAlt_SubGrPat_J = TearOff.DataAlt_SubGrPat
                End If
                Return _DataAlt_SubGrPat_J
            End Get
        End Property

        Public ReadOnly Property CodGrPat_SubGrPat() As JoinCondition
            Get
                If _CodGrPat_SubGrPat_J Is Nothing Then
                    _CodGrPat_SubGrPat_J = TearOff.CodGrPat_SubGrPat
                End If
                Return _CodGrPat_SubGrPat_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_SubGrPat() As JoinCondition
            Get
                If _UsrAlt_SubGrPat_J Is Nothing Then
                    _UsrAlt_SubGrPat_J = TearOff.UsrAlt_SubGrPat
                End If
                Return _UsrAlt_SubGrPat_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks up by the plain column name first, so repeated gets return the same condition.
            ''' New conditions use Equal and name SubGrupoPatrimonio as their last argument.
            ''' </summary>
            Public ReadOnly Property Codigo_SubGrPat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_SubGrPat) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Codigo_SubGrPat)
                    Else
                        where = New JoinCondition(ColumnNames.Codigo_SubGrPat, Parameters.Codigo_SubGrPat, "", WhereParameter.Operand.Equal, False, Nothing, "SubGrupoPatrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_SubGrPat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_SubGrPat) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Descricao_SubGrPat)
                    Else
                        where = New JoinCondition(ColumnNames.Descricao_SubGrPat, Parameters.Descricao_SubGrPat, "", WhereParameter.Operand.Equal, False, Nothing, "SubGrupoPatrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_SubGrPat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_SubGrPat) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataAlt_SubGrPat)
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_SubGrPat, Parameters.DataAlt_SubGrPat, "", WhereParameter.Operand.Equal, False, Nothing, "SubGrupoPatrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodGrPat_SubGrPat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodGrPat_SubGrPat) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CodGrPat_SubGrPat)
                    Else
                        where = New JoinCondition(ColumnNames.CodGrPat_SubGrPat, Parameters.CodGrPat_SubGrPat, "", WhereParameter.Operand.Equal, False, Nothing, "SubGrupoPatrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_SubGrPat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_SubGrPat) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrAlt_SubGrPat)
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_SubGrPat, Parameters.UsrAlt_SubGrPat, "", WhereParameter.Operand.Equal, False, Nothing, "SubGrupoPatrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class


        Private _Codigo_SubGrPat_J As JoinCondition = Nothing
        Private _Descricao_SubGrPat_J As JoinCondition = Nothing
        Private _DataAlt_SubGrPat_J As JoinCondition = Nothing
        Private _CodGrPat_SubGrPat_J As JoinCondition = Nothing
        Private _UsrAlt_SubGrPat_J As JoinCondition = Nothing

        Private _tearOff As TearOffJoinParameter
        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' The indexer returns a new JoinClause around the stored JoinParameter on every call, or
    ''' Nothing for an unknown alias. The _J caches do not carry over between calls, but conditions
    ''' stored in the JoinParameter do.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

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

#End Region
