' Maps the CategoriaMix table onto an ADO-style recordset entity. Typed properties read and write
' the five columns of the current row, the load methods issue SELECTs, and the command builders
' produce parameterized INSERT, UPDATE and DELETE commands for the base class. Data comes in from
' LoadAll, LoadByPrimaryKey or a CategoriaMixInfo passed to AddNew, and goes out through
' GetInfoData, which copies the current row back into a CategoriaMixInfo. Nested WhereClause,
' AggregateClause and JoinClause types add conditions to the base Query lazily and cache them per
' column until reset. Parameter definitions, column-name constants and the key list all name the
' same five columns, so a column change must be made in each of them together.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports System.Text

Imports Talledex.UAU.DAL

Imports UAUADODB

''' <summary>
''' Encapsulates the 'CategoriaMix' table
''' </summary>
Public MustInherit Class _CategoriaMix
    Inherits SqlClientEntity

    ''' <summary>
    ''' Sets QuerySource, the table name that every SELECT, INSERT and DELETE built in this class
    ''' concatenates into its SQL text.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "CategoriaMix"
    End Sub

    ''' <summary>
    ''' Appends an empty row and nothing more; the overload taking a CategoriaMixInfo further down
    ''' also fills the row and may reuse an existing one.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no WHERE clause and no parameters, which is why
    ''' listaParametros is passed as Nothing; the Boolean is whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row whose Num_mix equals the argument. The SQL is the declaration text from
    ''' CriaDeclaracaoParametros, then "SELECT * FROM [CategoriaMix] WHERE ", then the predicate
    ''' from GetWherePrimaryKey; the key value travels in listaParametros, not in the text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_mix As Integer) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim paramtros As String = ""
        listaParametros.Add(_CategoriaMix.Parameters.Num_mix, Num_mix)

        Dim SqlSelect As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' paramtros is still an empty string here, so this line contributes only the SELECT and
        ' the WHERE keyword; the predicate is appended on the return line after paramtros is
        ' reassigned.
        SqlSelect = SqlSelect & "SELECT * FROM [" + Me.QuerySource + "] WHERE " & paramtros
        ' Must stay after the SELECT concatenation above, since its result is the text that
        ' follows WHERE.
        paramtros = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(SqlSelect & paramtros, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Returns one lazily created CategoriaMixColumnNames per entity, kept in gn, so repeated calls
    ''' hand back the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As CategoriaMixColumnNames
        If gn Is Nothing Then
            gn = New CategoriaMixColumnNames()
        End If

        Return gn
    End Function

#Region "Class Property Declarations"

    ''' <summary>
    ''' Typed accessor for the current row: it passes the cached Field slot from fields together
    ''' with the column name to GetField and lets the base class convert the value.
    ''' </summary>
    Public Overridable Property Num_mix As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_mix, ColumnNames.Num_mix))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_mix, ColumnNames.Num_mix), Value)
        End Set
    End Property

    Public Overridable Property Desc_mix As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Desc_mix, ColumnNames.Desc_mix))
        End Get
        Set(ByVal Value As [String])
            MyBase.SetString(MyBase.GetField(Me.fields.Desc_mix, ColumnNames.Desc_mix), Value)
        End Set
    End Property

    ''' <summary>
    ''' AtInat_mix and Num_mix are the two columns that AddNew and GetInfoData copy without a null
    ''' check.
    ''' </summary>
    Public Overridable Property AtInat_mix As [Boolean]
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AtInat_mix, ColumnNames.AtInat_mix))
        End Get
        Set(ByVal Value As [Boolean])
            MyBase.SetBoolean(MyBase.GetField(Me.fields.AtInat_mix, ColumnNames.AtInat_mix), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same GetField pattern as the other typed properties; SetDateTime receives the value
    ''' unchanged.
    ''' </summary>
    Public Overridable Property DataCad_mix As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_mix, ColumnNames.DataCad_mix))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_mix, ColumnNames.DataCad_mix), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_mix As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_mix, ColumnNames.UsrCad_mix))
        End Get
        Set(ByVal Value As [String])
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_mix, ColumnNames.UsrCad_mix), Value)
        End Set
    End Property


    ''' <summary>
    ''' String-facing twin of Num_mix. A null column reads as an empty string, and assigning an
    ''' empty string makes the column null instead of converting it. Any other text, such as "42",
    ''' is converted by SetIntegerAsString and written through the Num_mix setter.
    ''' </summary>
    Public Overridable Property s_Num_mix As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_mix) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_mix, ColumnNames.Num_mix))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_mix)
            Else
                Me.Num_mix = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null-to-empty mapping as s_Num_mix; because an empty string means null here,
    ''' an empty Desc_mix cannot be stored through this property.
    ''' </summary>
    Public Overridable Property s_Desc_mix As String
        Get
            If Me.IsColumnNull(ColumnNames.Desc_mix) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Desc_mix, ColumnNames.Desc_mix))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Desc_mix)
            Else
                Me.Desc_mix = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is parsed by SetBooleanAsString before it reaches AtInat_mix; empty text sets
    ''' the column null.
    ''' </summary>
    Public Overridable Property s_AtInat_mix As String
        Get
            If Me.IsColumnNull(ColumnNames.AtInat_mix) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.AtInat_mix, ColumnNames.AtInat_mix))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.AtInat_mix)
            Else
                Me.AtInat_mix = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty text sets DataCad_mix null; other text is converted by SetDateTimeAsString, so the
    ''' formats that method accepts decide which strings parse.
    ''' </summary>
    Public Overridable Property s_DataCad_mix As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_mix) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_mix, ColumnNames.DataCad_mix))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_mix)
            Else
                Me.DataCad_mix = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same mapping for UsrCad_mix: a null column reads as an empty string, and an empty string
    ''' written back stores null.
    ''' </summary>
    Public Overridable Property s_UsrCad_mix As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_mix) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_mix, ColumnNames.UsrCad_mix))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_mix)
            Else
                Me.UsrCad_mix = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on first use and then reused, so conditions built through Where accumulate on the
    ''' same Query until WhereClause.WhereClauseReset is called.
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
    ''' Lazily created like Where; aggregate parameters accumulate on the Query until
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
#End Region

#Region "Commands"
    ''' <summary>
    ''' Builds the INSERT from the same parameter list that CreateParameters fills, so column order
    ''' and placeholder order match by construction.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim colunas As New StringBuilder()
        Dim valores As New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' Each parameter name loses its "@" to become a bracketed column name and contributes one
        ' positional "?". With the five parameters this yields
        ' "[Num_mix],[Desc_mix],[AtInat_mix],[DataCad_mix],[UsrCad_mix]," and "?,?,?,?,?,".
        For Each param As UAUADODB.Parameter In cmd.Parameters
            colunas.Append("[")
            colunas.Append(param.Name.Replace("@", ""))
            colunas.Append("],")
            valores.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both builders. It relies on
        ' CreateParameters having appended at least one parameter, since an empty builder would
        ' give a length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' All five parameters are appended, so every column is sent on update; the SQL text itself
    ''' comes from GetSQLUpdate, built from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only Num_mix is bound because the key is that single column; the text is the parameter
    ''' declarations followed by the DELETE with the primary-key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_CategoriaMix.Parameters.Num_mix)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' This append order fixes the order of columns and "?" placeholders in GetInsertCommand and of
    ''' the collection passed to GetSQLUpdate; reordering it changes which value lands in which
    ''' column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_CategoriaMix.Parameters.Num_mix)
        cmd.Parameters.Append(_CategoriaMix.Parameters.Desc_mix)
        cmd.Parameters.Append(_CategoriaMix.Parameters.AtInat_mix)
        cmd.Parameters.Append(_CategoriaMix.Parameters.DataCad_mix)
        cmd.Parameters.Append(_CategoriaMix.Parameters.UsrCad_mix)
    End Sub

    ''' <summary>
    ''' The key list holds only Num_mix, matching the single parameter bound in LoadByPrimaryKey and
    ''' GetDeleteCommand; adding a key column means changing all three.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_mix"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index. Index 0 or below stays on the first row.
    ''' Index 3 calls MoveNext three times, which lands on the fourth row. Any Index of RowCount
    ''' or more is treated as Index = RowCount, so it moves to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' Also taken when no rows are loaded and Index is 0 or more, because RowCount is then 0.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' Looping from 0 to RowCount - 2 calls MoveNext RowCount - 1 times. With five rows
            ' that is four moves, from the first row to the fifth; with one row or none the loop
            ' body never runs.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The first read creates the JoinsProxy and registers it with Query.SetJoins. Later reads
    ''' return that same instance, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
#End Region

#Region "Metodos de Validade de Dado"

    ''' <summary>
    ''' Called by AddNew, Insert and Alter before anything is written, so an exception from the
    ''' checks stops the write; Throw rethrows the same exception with its original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCategoriaMixInfo As CategoriaMixInfo)
        Try
            ValidaDadosNotNull(objCategoriaMixInfo)
        Catch e As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_mix As Integer)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objCategoriaMixInfo As CategoriaMixInfo)
        Dim strErro As String = ""

        Try
            If strErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strErro)
            End If
        Catch e As Exception
            Throw
        End Try
    End Sub

#End Region
    'INICIO DA AREA DE QUERYS E EXECS

#Region "AddNew"

    ''' <summary>
    ''' Fills a row from objCategoriaMixInfo. When rows are loaded it first looks up the key: if
    ''' found, that row is overwritten in place, otherwise a new row is appended. When nothing is
    ''' loaded, a new row is appended without a search.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCategoriaMixInfo As CategoriaMixInfo)
        Try
            ValidaDados(objCategoriaMixInfo)
            ' FindByPrimaryKey is tried only on a non-empty set; EOF after the search means no
            ' loaded row has this Num_mix, which is the case that needs a new row.
            If Not Me.RowCount = 0 Then
                Me.FindByPrimaryKey(objCategoriaMixInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_mix and AtInat_mix are copied directly, while the other three columns carry the
            ' info object's null state onto this row.
            Me.Num_mix = objCategoriaMixInfo.Num_mix
            If objCategoriaMixInfo.IsColumnNull(objCategoriaMixInfo.ColumnNames().Desc_mix) Then
                Me.SetColumnNull(objCategoriaMixInfo.ColumnNames().Desc_mix)
            Else
                Me.Desc_mix = objCategoriaMixInfo.Desc_mix
            End If
            Me.AtInat_mix = objCategoriaMixInfo.AtInat_mix
            If objCategoriaMixInfo.IsColumnNull(objCategoriaMixInfo.ColumnNames().DataCad_mix) Then
                Me.SetColumnNull(objCategoriaMixInfo.ColumnNames().DataCad_mix)
            Else
                Me.DataCad_mix = objCategoriaMixInfo.DataCad_mix
            End If
            If objCategoriaMixInfo.IsColumnNull(objCategoriaMixInfo.ColumnNames().UsrCad_mix) Then
                Me.SetColumnNull(objCategoriaMixInfo.ColumnNames().UsrCad_mix)
            Else
                Me.UsrCad_mix = objCategoriaMixInfo.UsrCad_mix
            End If

        Catch e As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Insert"
    ''' <summary>
    ''' Validation runs first; the base Insert then receives the info object unchanged.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objCategoriaMixInfo As CategoriaMixInfo)
        Try
            ValidaDados(objCategoriaMixInfo)
            MyBase.Insert(objCategoriaMixInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Alter"

    ''' <summary>
    ''' Same order as Insert: validate, then hand the info object to the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objCategoriaMixInfo As CategoriaMixInfo)
        Try
            ValidaDados(objCategoriaMixInfo)
            MyBase.Alter(objCategoriaMixInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Delete"

    ''' <summary>
    ''' Wraps the key in a fresh CategoriaMixInfo with only Num_mix set and goes through the info
    ''' overload, so both entry points share one sequence.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_mix As Integer)
        Try
            ValidaDELETE(Num_mix)
            Dim obj As New CategoriaMixInfo
            obj.Num_mix = Num_mix
            Me.Delete(obj)
        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Calls the base Delete first; then, if rows are loaded, it also removes the matching row from
    ''' the local set so the row no longer shows there.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objCategoriaMixInfo As CategoriaMixInfo)
        Dim objCategoriaMixBD As New CategoriaMix
        Dim objCategoriaMixInfoBD As CategoriaMixInfo
        Try
            ValidaDELETE(objCategoriaMixInfo.Num_mix)

            MyBase.Delete(objCategoriaMixInfo)
            If Not Me.RowCount = 0 Then
                ' Saving the position and filter before FindByPrimaryKey moves the cursor lets
                ' RestaurarPosicaoFiltro put the caller back afterwards; the two calls must stay
                ' paired around the search.
                Me.ArmazenarPosicaoEFiltro() ' Armazena a posição atual do Recordset.
                objCategoriaMixInfoBD = New CategoriaMixInfo
                objCategoriaMixInfoBD.Num_mix = objCategoriaMixInfo.Num_mix
                ' The search object holds only the key, so the other values in the caller's object
                ' play no part in locating the row.
                Me.FindByPrimaryKey(objCategoriaMixInfoBD)
                If Not Me.DefaultView.EOF Then
                    ' Runs only when the search landed on a row; when the key is absent locally,
                    ' nothing is removed and no error is raised.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent) 'Confirmar alterações
                End If
                Me.RestaurarPosicaoFiltro() 'Retorna para a posição onde estava.
            End If
        Catch e As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "GetData"
    ''' <summary>
    ''' Copies the current row into a new CategoriaMixInfo, the reverse direction of AddNew.
    ''' </summary>
    Public Function GetInfoData() As CategoriaMixInfo
        Dim objCategoriaMixInfo As New CategoriaMixInfo
        ' This is skipped when EOF or BOF is true, that is, when there is no current row. In
        ' that case the result is a new CategoriaMixInfo with nothing set.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            objCategoriaMixInfo.Num_mix = Me.Num_mix
            ' Null columns are left unset on the info object instead of being copied; Num_mix and
            ' AtInat_mix are copied whatever their state.
            If Not Me.IsColumnNull("Desc_mix") Then
                objCategoriaMixInfo.Desc_mix = Me.Desc_mix
            End If

            objCategoriaMixInfo.AtInat_mix = Me.AtInat_mix

            If Not Me.IsColumnNull("DataCad_mix") Then
                objCategoriaMixInfo.DataCad_mix = Me.DataCad_mix
            End If

            If Not Me.IsColumnNull("UsrCad_mix") Then
                objCategoriaMixInfo.UsrCad_mix = Me.UsrCad_mix
            End If

        End If
        GetInfoData = objCategoriaMixInfo
    End Function

#End Region

    'FIM DA AREA DE QUERYS E EXECS

#Region "Where Clause Classes"

    ''' <summary>
    ''' Builds WHERE conditions on the owning entity's Query. Each column property caches the
    ''' parameter it got from TearOff, so reading Where.Num_mix twice adds one condition, not two.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

        ''' <summary>
        ''' One TearOffWhereParameter per clause, created on first read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every property read here creates a new equality WhereParameter and registers it on the
        ''' query, so reading the same property twice adds two conditions for that column; the
        ''' cached properties of WhereClause avoid this.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_mix() As WhereParameter
                Get
                    ' The operand starts as Equal, and the parameter is registered under
                    ' QuerySource, the table name set in the constructor.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Num_mix, Parameters.Num_mix, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Desc_mix() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Desc_mix, Parameters.Desc_mix, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property AtInat_mix() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.AtInat_mix, Parameters.AtInat_mix, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataCad_mix() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataCad_mix, Parameters.DataCad_mix, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrCad_mix() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrCad_mix, Parameters.UsrCad_mix, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Per-column cache: the first read registers a condition through TearOff, and later reads
        ''' return that same object until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_mix() As WhereParameter
            Get
                If _Num_mix_W Is Nothing Then
                    _Num_mix_W = TearOff.Num_mix
                End If
                Return _Num_mix_W
            End Get
        End Property

        Public ReadOnly Property Desc_mix() As WhereParameter
            Get
                If _Desc_mix_W Is Nothing Then
                    _Desc_mix_W = TearOff.Desc_mix
                End If
                Return _Desc_mix_W
            End Get
        End Property

        Public ReadOnly Property AtInat_mix() As WhereParameter
            Get
                If _AtInat_mix_W Is Nothing Then
                    _AtInat_mix_W = TearOff.AtInat_mix
                End If
                Return _AtInat_mix_W
            End Get
        End Property

        Public ReadOnly Property DataCad_mix() As WhereParameter
            Get
                If _DataCad_mix_W Is Nothing Then
                    _DataCad_mix_W = TearOff.DataCad_mix
                End If
                Return _DataCad_mix_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_mix() As WhereParameter
            Get
                If _UsrCad_mix_W Is Nothing Then
                    _UsrCad_mix_W = TearOff.UsrCad_mix
                End If
                Return _UsrCad_mix_W
            End Get
        End Property

        Private _Num_mix_W As WhereParameter = Nothing
        Private _Desc_mix_W As WhereParameter = Nothing
        Private _AtInat_mix_W As WhereParameter = Nothing
        Private _DataCad_mix_W As WhereParameter = Nothing
        Private _UsrCad_mix_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the cached parameters and the query's where parameters. Clearing only the
        ''' cache would leave old conditions in the query; flushing only the query would leave
        ''' cached properties that are never registered again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_mix_W = Nothing
            _Desc_mix_W = Nothing
            _AtInat_mix_W = Nothing
            _DataCad_mix_W = Nothing
            _UsrCad_mix_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Same structure as WhereClause, but for aggregate parameters: TearOff adds a new one on every
    ''' read, and the column properties cache the first one.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read constructs and registers a fresh AggregateParameter for Num_mix.
            ''' </summary>
            Public ReadOnly Property Num_mix() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Num_mix, Parameters.Num_mix)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Desc_mix() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Desc_mix, Parameters.Desc_mix)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property AtInat_mix() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_mix, Parameters.AtInat_mix)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataCad_mix() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_mix, Parameters.DataCad_mix)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrCad_mix() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_mix, Parameters.UsrCad_mix)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached after the first read, so one aggregate per column is registered until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_mix() As AggregateParameter
            Get
                If _Num_mix_W Is Nothing Then
                    _Num_mix_W = TearOff.Num_mix
                End If
                Return _Num_mix_W
            End Get
        End Property

        Public ReadOnly Property Desc_mix() As AggregateParameter
            Get
                If _Desc_mix_W Is Nothing Then
                    _Desc_mix_W = TearOff.Desc_mix
                End If
                Return _Desc_mix_W
            End Get
        End Property

        Public ReadOnly Property AtInat_mix() As AggregateParameter
            Get
                If _AtInat_mix_W Is Nothing Then
                    _AtInat_mix_W = TearOff.AtInat_mix
                End If
                Return _AtInat_mix_W
            End Get
        End Property

        Public ReadOnly Property DataCad_mix() As AggregateParameter
            Get
                If _DataCad_mix_W Is Nothing Then
                    _DataCad_mix_W = TearOff.DataCad_mix
                End If
                Return _DataCad_mix_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_mix() As AggregateParameter
            Get
                If _UsrCad_mix_W Is Nothing Then
                    _UsrCad_mix_W = TearOff.UsrCad_mix
                End If
                Return _UsrCad_mix_W
            End Get
        End Property

        Private _Num_mix_W As AggregateParameter = Nothing
        Private _Desc_mix_W As AggregateParameter = Nothing
        Private _AtInat_mix_W As AggregateParameter = Nothing
        Private _DataCad_mix_W As AggregateParameter = Nothing
        Private _UsrCad_mix_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the caches and flushes the query's aggregate parameters together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_mix_W = Nothing
            _Desc_mix_W = Nothing
            _AtInat_mix_W = Nothing
            _DataCad_mix_W = Nothing
            _UsrCad_mix_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "Fields Collection"
    ''' <summary>
    ''' Holds one Field reference per column; the typed properties pass these slots to GetField
    ''' along with the column name.
    ''' </summary>
    Private Class MyFields
        Public Property Num_mix As UAUADODB.Field
            Get
                Return _Num_mix
            End Get
            Set
                _Num_mix = Value
            End Set
        End Property

        Public Property Desc_mix As UAUADODB.Field
            Get
                Return _Desc_mix
            End Get
            Set
                _Desc_mix = Value
            End Set
        End Property

        Public Property AtInat_mix As UAUADODB.Field
            Get
                Return _AtInat_mix
            End Get
            Set
                _AtInat_mix = Value
            End Set
        End Property

        Public Property DataCad_mix As UAUADODB.Field
            Get
                Return _DataCad_mix
            End Get
            Set
                _DataCad_mix = Value
            End Set
        End Property

        Public Property UsrCad_mix As UAUADODB.Field
            Get
                Return _UsrCad_mix
            End Get
            Set
                _UsrCad_mix = Value
            End Set
        End Property

        Private _Num_mix As UAUADODB.Field
        Private _Desc_mix As UAUADODB.Field
        Private _AtInat_mix As UAUADODB.Field
        Private _DataCad_mix As UAUADODB.Field
        Private _UsrCad_mix As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Per-instance state: the field slots plus the lazily created where, aggregate, join and
    ''' column-name objects, each built at most once.
    ''' </summary>
    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    Private gn As CategoriaMixColumnNames
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Shared definitions of the five ADO parameters. Nothing is cached here, so every read calls
    ''' CriaADODBAParameter again, and each command that appends a property triggers its own call.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_mix As UAUADODB.Parameter
            Get
                ' The name "@Num_mix" supplies the insert column name once the "@" is removed, and
                ' the join alias in AddJoinCondition; size 0 is passed for the fixed-size types.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_mix", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_mix As UAUADODB.Parameter
            Get
                ' Size 30 for this varchar column; UsrCad_mix below uses 8.
                Return UAUADODBUtil.CriaADODBAParameter("@Desc_mix", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_mix As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_mix", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_mix As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_mix", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_mix As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_mix", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class
#End Region

#Region "CategoriaMixColumnNames"
    ''' <summary>
    ''' Instance wrapper over the ColumnNames constants, marked ComClass so that COM callers, who
    ''' cannot see the ComVisible(False) ColumnNames class, can still read the names. It is reached
    ''' through ColumnNamesCOM.
    ''' </summary>
    <ComClass()> _
    Public Class CategoriaMixColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Num_mix As String
            Get
                Return ColumnNames.Num_mix
            End Get
        End Property

        Public ReadOnly Property Desc_mix As String
            Get
                Return ColumnNames.Desc_mix
            End Get
        End Property

        Public ReadOnly Property AtInat_mix As String
            Get
                Return ColumnNames.AtInat_mix
            End Get
        End Property

        Public ReadOnly Property DataCad_mix As String
            Get
                Return ColumnNames.DataCad_mix
            End Get
        End Property

        Public ReadOnly Property UsrCad_mix As String
            Get
                Return ColumnNames.UsrCad_mix
            End Get
        End Property

    End Class
#End Region

#Region "Sql Column Names"
    ''' <summary>
    ''' Column-name constants used by the typed properties, the null checks and the where, aggregate
    ''' and join builders; each must match its parameter name without the "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_mix As String = "Num_mix"
        Public Const Desc_mix As String = "Desc_mix"
        Public Const AtInat_mix As String = "AtInat_mix"
        Public Const DataCad_mix As String = "DataCad_mix"
        Public Const UsrCad_mix As String = "UsrCad_mix"
    End Class
#End Region

#Region "Join Clause"

    ''' <summary>
    ''' Wraps one JoinParameter and adds conditions to it keyed by alias; a condition already stored
    ''' under the same key is returned instead of being added again.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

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
        ''' Clears the conditions and the per-column caches together, so the cached properties do
        ''' not keep returning conditions that are no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_mix_J = Nothing
            Me._Desc_mix_J = Nothing
            Me._AtInat_mix_J = Nothing
            Me._DataCad_mix_J = Nothing
            Me._UsrCad_mix_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim result As JoinCondition
            Dim [alias] As String
            If FromJoinClause Is Nothing Then
                [alias] = ColumnParameter.Name.Replace("@", "")
            Else
                [alias] = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey([alias]) Then
                result = Me._joinparameter.JoinConditions([alias])
            Else
                result = New JoinCondition([alias], ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(result)
            End If

            Return result
        End Function

        ''' <summary>
        ''' Cached after the first read. The TearOff lookup uses the bare column name, the same key
        ''' AddJoinCondition uses when FromJoinClause is Nothing, so both routes share one
        ''' condition.
        ''' </summary>
        Public ReadOnly Property Num_mix() As JoinCondition
            Get
                If _Num_mix_J Is Nothing Then
                    _Num_mix_J = TearOff.Num_mix
                End If
                Return _Num_mix_J
            End Get
        End Property

        Public ReadOnly Property Desc_mix() As JoinCondition
            Get
                If _Desc_mix_J Is Nothing Then
                    _Desc_mix_J = TearOff.Desc_mix
                End If
                Return _Desc_mix_J
            End Get
        End Property

        Public ReadOnly Property AtInat_mix() As JoinCondition
            Get
                If _AtInat_mix_J Is Nothing Then
                    _AtInat_mix_J = TearOff.AtInat_mix
                End If
                Return _AtInat_mix_J
            End Get
        End Property

        Public ReadOnly Property DataCad_mix() As JoinCondition
            Get
                If _DataCad_mix_J Is Nothing Then
                    _DataCad_mix_J = TearOff.DataCad_mix
                End If
                Return _DataCad_mix_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_mix() As JoinCondition
            Get
                If _UsrCad_mix_J Is Nothing Then
                    _UsrCad_mix_J = TearOff.UsrCad_mix
                End If
                Return _UsrCad_mix_J
            End Get
        End Property

        ''' <summary>
        ''' Looks up the condition under the plain column name and creates it, with Equal and the
        ''' table "CategoriaMix", only when it is missing; unlike the where and aggregate tear-offs,
        ''' repeated reads here add no duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_mix As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_mix) Then
                        Return Me._clause.JoinConditions(ColumnNames.Num_mix)
                    Else
                        Dim Join_Num_mix As JoinCondition = New JoinCondition(ColumnNames.Num_mix, Parameters.Num_mix, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriaMix")
                        Me._clause.AddJoinCondition(Join_Num_mix)
                        Return Join_Num_mix
                    End If
                End Get
            End Property

            Public ReadOnly Property Desc_mix As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_mix) Then
                        Return Me._clause.JoinConditions(ColumnNames.Desc_mix)
                    Else
                        Dim Join_Desc_mix As JoinCondition = New JoinCondition(ColumnNames.Desc_mix, Parameters.Desc_mix, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriaMix")
                        Me._clause.AddJoinCondition(Join_Desc_mix)
                        Return Join_Desc_mix
                    End If
                End Get
            End Property

            Public ReadOnly Property AtInat_mix As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_mix) Then
                        Return Me._clause.JoinConditions(ColumnNames.AtInat_mix)
                    Else
                        Dim Join_AtInat_mix As JoinCondition = New JoinCondition(ColumnNames.AtInat_mix, Parameters.AtInat_mix, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriaMix")
                        Me._clause.AddJoinCondition(Join_AtInat_mix)
                        Return Join_AtInat_mix
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCad_mix As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_mix) Then
                        Return Me._clause.JoinConditions(ColumnNames.DataCad_mix)
                    Else
                        Dim Join_DataCad_mix As JoinCondition = New JoinCondition(ColumnNames.DataCad_mix, Parameters.DataCad_mix, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriaMix")
                        Me._clause.AddJoinCondition(Join_DataCad_mix)
                        Return Join_DataCad_mix
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrCad_mix As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_mix) Then
                        Return Me._clause.JoinConditions(ColumnNames.UsrCad_mix)
                    Else
                        Dim Join_UsrCad_mix As JoinCondition = New JoinCondition(ColumnNames.UsrCad_mix, Parameters.UsrCad_mix, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriaMix")
                        Me._clause.AddJoinCondition(Join_UsrCad_mix)
                        Return Join_UsrCad_mix
                    End If
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Per-wrapper caches, which ClearJoinConditions resets to Nothing.
        ''' </summary>
        Private _Num_mix_J As JoinCondition = Nothing
        Private _Desc_mix_J As JoinCondition = Nothing
        Private _AtInat_mix_J As JoinCondition = Nothing
        Private _DataCad_mix_J As JoinCondition = Nothing
        Private _UsrCad_mix_J As JoinCondition = Nothing


        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Returns Nothing for an unknown alias, and a new JoinClause wrapper on each hit. The
        ''' per-column caches of one wrapper are therefore not shared with the next, but conditions
        ''' live in the JoinParameter and are found again by key.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
