' Maps the ConfiguracaoExtratoClienteParcelasDesconsideradas table, keyed on the pair TipoPar_cecp
' and TipoVisao_cecp, onto the SqlClientEntity base. The constructor sets QuerySource, which the
' load, insert and delete statements built here use as the table name. Typed and string properties
' read and write the current row's two columns. The Info-based methods validate an object before
' passing it to the base Insert, Alter or Delete. Insert and delete commands take their parameters
' from the nested Parameters class in the order CreateParameters appends them, so column lists and
' placeholders line up. The nested Where, Aggregate and Join clause classes register conditions on
' the base Query lazily: Where and Aggregate cache one parameter per column, while their TearOff
' objects register a new one on each access.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Public MustInherit Class _ConfiguracaoExtratoClienteParcelasDesconsideradas
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource names the table; LoadAll, LoadByPrimaryKey, GetInsertCommand,
        ' GetDeleteCommand and the where tear-offs all read it, so it is set here before any of
        ' them can run.
        Me.QuerySource = "ConfiguracaoExtratoClienteParcelasDesconsideradas"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        ' Loads every row of the table with no filter and no parameters, and returns the base
        ' load's result unchanged.
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parameters)
    End Function

    Public Overridable Overloads Function LoadByPrimaryKey(ByVal TipoPar_cecp As String, ByVal TipoVisao_cecp As Byte) As Boolean
        ' Both key values go into the list in the order the Parameters class defines them, and the
        ' same list is passed to the base load so the values bind to the generated condition.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim _WhereString As String = ""
        parameters.Add(_ConfiguracaoExtratoClienteParcelasDesconsideradas.Parameters.TipoPar_cecp, TipoPar_cecp)
        parameters.Add(_ConfiguracaoExtratoClienteParcelasDesconsideradas.Parameters.TipoVisao_cecp, TipoVisao_cecp)
        ' The SQL starts with text that UAUADODBUtil builds from this parameter list, and the
        ' SELECT is appended after it.
        Dim _Sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' _WhereString is still empty here, so this line ends with "WHERE " and the key condition
        ' is appended only in the final LoadFromSql call.
        _Sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _WhereString

        ' The base class supplies the condition text for the composite key; it has to follow the
        ' WHERE, which is why it is concatenated at the call below rather than on the line above.
        _WhereString = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(_Sql + _WhereString, parameters)
    End Function

    Private lm As ConfiguracaoExtratoClienteParcelasDesconsideradasColumnNames
    ''' <summary>
    ''' Creates the column-name holder on the first call and returns that same instance afterwards,
    ''' so repeated callers share one object per entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfiguracaoExtratoClienteParcelasDesconsideradasColumnNames
        If (Me.lm Is Nothing) Then
            Me.lm = New ConfiguracaoExtratoClienteParcelasDesconsideradasColumnNames()
        End If
        Return Me.lm
    End Function

    Public Overridable Property TipoPar_cecp As String
        Get
            ' The cached Field from fields and the column name are both handed to GetField; the
            ' setter and the TipoVisao_cecp property follow the same pattern.
            Return Me.GetString(Me.GetField(Me.fields.TipoPar_cecp, "TipoPar_cecp"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.TipoPar_cecp, "TipoPar_cecp"), value)
        End Set
    End Property

    Public Overridable Property TipoVisao_cecp As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.TipoVisao_cecp, "TipoVisao_cecp"))
        End Get
        Set
            Me.SetByte(Me.GetField(Me.fields.TipoVisao_cecp, "TipoVisao_cecp"), value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the key column: a null column reads as an empty string, and assigning an
    ''' empty string sets the column to null instead of storing "".
    ''' </summary>
    Public Overridable Property s_TipoPar_cecp As String
        Get
            If Me.IsColumnNull("TipoPar_cecp") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.TipoPar_cecp, "TipoPar_cecp"))
        End Get
        Set
            If (String.Empty = value) Then
                Me.SetColumnNull("TipoPar_cecp")
            Else
                ' Non-empty text goes through SetStringAsString and then the typed setter, so it
                ' is stored by the same path as a direct TipoPar_cecp assignment.
                Me.TipoPar_cecp = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same mapping for the byte column: a null column reads as "" and writing "" makes it null,
    ''' while other text, such as "3", is converted by SetByteAsString before it reaches the typed
    ''' setter.
    ''' </summary>
    Public Overridable Property s_TipoVisao_cecp As String
        Get
            If Me.IsColumnNull("TipoVisao_cecp") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.TipoVisao_cecp, "TipoVisao_cecp"))
        End Get
        Set
            If (String.Empty = value) Then
                Me.SetColumnNull("TipoVisao_cecp")
            Else
                Me.TipoVisao_cecp = Me.SetByteAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' One holder per entity instance keeps the Field references that the typed properties pass to
    ''' GetField.
    ''' </summary>
    Private fields As New MyFields()

    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first access and then reused, so conditions added through it accumulate on the
    ''' same base Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If (Me._whereClause Is Nothing) Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Same lazy pattern for aggregates; AggregateClauseReset clears what accumulates here.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If (Me._aggregateClause Is Nothing) Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property


    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' The column list and the placeholder list are built side by side in one parameter loop,
        ' so their order always matches.
        Dim strFields As New Text.StringBuilder()
        Dim strValues As New Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters appends the two key parameters, so both builders are non-empty and the
        ' trailing-comma trim below never gets a negative length.
        Me.CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
            strFields.Append("[")
            ' Parameter names carry an "@" prefix; stripping it gives the column name, so
            ' "@TipoVisao_cecp" becomes [TipoVisao_cecp].
            strFields.Append(p.Name.Replace("@", ""))
            strFields.Append("],")
            ' Positional "?" markers bind to the command parameters by order, not by name.
            strValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma, giving INSERT INTO
        ' [ConfiguracaoExtratoClienteParcelasDesconsideradas] ([TipoPar_cecp],[TipoVisao_cecp])
        ' VALUES (?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strFields.ToString(0, strFields.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' The base builds the UPDATE text from the same two parameters that CreateParameters
        ' appended.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSQL As New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the key parameters are appended, in the same order as CreateParameters, because a
        ' delete needs nothing but the composite key.
        cmd.Parameters.Append(_ConfiguracaoExtratoClienteParcelasDesconsideradas.Parameters.TipoPar_cecp)

        cmd.Parameters.Append(_ConfiguracaoExtratoClienteParcelasDesconsideradas.Parameters.TipoVisao_cecp)

        ' As in LoadByPrimaryKey, the text UAUADODBUtil builds from the parameters comes first,
        ' and the DELETE with the base key condition follows it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' This is the one place that fixes the parameter order for insert and update. Each Parameters
    ''' property returns a newly built parameter, so each command gets its own objects.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_ConfiguracaoExtratoClienteParcelasDesconsideradas.Parameters.TipoPar_cecp)
        cmd.Parameters.Append(_ConfiguracaoExtratoClienteParcelasDesconsideradas.Parameters.TipoVisao_cecp)
    End Sub

    ''' <summary>
    ''' The key is composite: both columns are needed to identify one row, which is why
    ''' LoadByPrimaryKey and Delete take both values.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"TipoPar_cecp", "TipoVisao_cecp"}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward, so the cost
    ''' grows with Index. With RowCount 5, Index 2 takes two MoveNext calls and lands on the
    ''' third row. Index 7 takes four calls and ends on the last row. A negative index leaves
    ''' the cursor on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If (Index >= Me.RowCount) Then
            Dim i As Integer
            Me.Rewind()
            ' Index equal to RowCount also takes this branch; with RowCount 0 the range 0 To -2 is
            ' empty and only Rewind runs.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            Me.Rewind()
        Else
            Dim i As Integer
            Me.Rewind()
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created and handed to the base Query once; later calls return the same proxy,
    ''' so joins added through it stay registered.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property
    ''' <summary>
    ''' A bare Throw rethrows with the original stack trace, so callers see the
    ''' ExceptionValoresInvalidos raised inside ValidaDadosNotNull.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfiguracaoExtratoClienteParcelasDesconsideradasInfo As ConfiguracaoExtratoClienteParcelasDesconsideradasInfo)
        Try
            Me.ValidaDadosNotNull(objConfiguracaoExtratoClienteParcelasDesconsideradasInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal TipoPar_cecp As String, _
                             ByVal TipoVisao_cecp As Byte)
        Try
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Names of missing required values are gathered into a comma-separated list, such as
    ''' "TipoPar_cecp,", and reported together in one exception. Only Nothing fails the check; an
    ''' empty TipoPar_cecp string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfiguracaoExtratoClienteParcelasDesconsideradasInfo As ConfiguracaoExtratoClienteParcelasDesconsideradasInfo)
        Dim Retorno As String = ""
        Try

            If (objConfiguracaoExtratoClienteParcelasDesconsideradasInfo.TipoPar_cecp Is Nothing) Then
                Retorno = Retorno & "TipoPar_cecp,"
            End If

            If Retorno <> "" Then
                Throw New ExceptionValoresInvalidos("", Retorno)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upsert into the loaded rows. When rows exist, the key is searched first and a new row is
    ''' added only if the search ends at EOF; otherwise the found row stays current and receives the
    ''' same key values.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfiguracaoExtratoClienteParcelasDesconsideradasInfo As ConfiguracaoExtratoClienteParcelasDesconsideradasInfo)
        Try
            Me.ValidaDados(objConfiguracaoExtratoClienteParcelasDesconsideradasInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objConfiguracaoExtratoClienteParcelasDesconsideradasInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is nothing to search, so a row is added directly.
                MyBase.AddNew()
            End If
            ' These assignments go to whichever row is current: the new one, or the one
            ' FindByPrimaryKey positioned on.
            Me.TipoPar_cecp = objConfiguracaoExtratoClienteParcelasDesconsideradasInfo.TipoPar_cecp
            Me.TipoVisao_cecp = objConfiguracaoExtratoClienteParcelasDesconsideradasInfo.TipoVisao_cecp
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validação de Dados e inserção com base nas Colunas Não Nullas da tabela
    ''' </summary>
    ''' <param name="objConfiguracaoExtratoClienteParcelasDesconsideradasInfo"></param>
    Public Sub Insert(ByVal objConfiguracaoExtratoClienteParcelasDesconsideradasInfo As ConfiguracaoExtratoClienteParcelasDesconsideradasInfo)
        Try
            Me.ValidaDados(objConfiguracaoExtratoClienteParcelasDesconsideradasInfo)
            ' Validation runs first, so a Nothing TipoPar_cecp raises before anything reaches the
            ' base Insert.
            MyBase.Insert(objConfiguracaoExtratoClienteParcelasDesconsideradasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validação de Dados e Alter a Base com base no objeto passado
    ''' </summary>
    ''' <param name="objConfiguracaoExtratoClienteParcelasDesconsideradasInfo"></param>
    Public Sub Alter(ByVal objConfiguracaoExtratoClienteParcelasDesconsideradasInfo As ConfiguracaoExtratoClienteParcelasDesconsideradasInfo)
        Try
            ' Same validation as Insert, run before the base update.
            Me.ValidaDados(objConfiguracaoExtratoClienteParcelasDesconsideradasInfo)

            MyBase.Alter(objConfiguracaoExtratoClienteParcelasDesconsideradasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validação de Dados e Exclusao dos Dados com base na chave primaria passada para o método
    ''' </summary>
    ''' <param name="TipoPar_cecp"></param>
    ''' <param name="TipoVisao_cecp"></param>
    Public Sub Delete(ByVal TipoPar_cecp As String, _
                      ByVal TipoVisao_cecp As Byte)
        Try
            Me.ValidaDELETE(TipoPar_cecp, _
                            TipoVisao_cecp)

            ' Wraps the two key values in an Info object so both Delete overloads share one path.
            Dim objConfiguracaoExtratoClienteParcelasDesconsideradasInfo As New ConfiguracaoExtratoClienteParcelasDesconsideradasInfo
            objConfiguracaoExtratoClienteParcelasDesconsideradasInfo.TipoPar_cecp = TipoPar_cecp
            objConfiguracaoExtratoClienteParcelasDesconsideradasInfo.TipoVisao_cecp = TipoVisao_cecp

            Me.Delete(objConfiguracaoExtratoClienteParcelasDesconsideradasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validação de Dados e exclusão dos Dados com base na chave primaria preenchida no objeto Passado por parametro.
    ''' </summary>
    ''' <param name="objConfiguracaoExtratoClienteParcelasDesconsideradasInfo"></param>
    Public Sub Delete(ByVal objConfiguracaoExtratoClienteParcelasDesconsideradasInfo As ConfiguracaoExtratoClienteParcelasDesconsideradasInfo)
        Dim objConfiguracaoExtratoClienteParcelasDesconsideradas As New ConfiguracaoExtratoClienteParcelasDesconsideradas
        Try
            Me.ValidaDELETE(objConfiguracaoExtratoClienteParcelasDesconsideradasInfo.TipoPar_cecp, _
                            objConfiguracaoExtratoClienteParcelasDesconsideradasInfo.TipoVisao_cecp)

            ' The base Delete acts on the key in the Info object; the block below then keeps the
            ' rows already loaded in this entity in step with it.
            MyBase.Delete(objConfiguracaoExtratoClienteParcelasDesconsideradasInfo)

            If Not Me.RowCount = 0 Then
                ' Cursor position and filter are saved before FindByPrimaryKey moves them, and
                ' restored at the end whether or not a row was found.
                Me.ArmazenarPosicaoEFiltro()

                Dim objConfiguracaoExtratoClienteParcelasDesconsideradasInfoDelete As New ConfiguracaoExtratoClienteParcelasDesconsideradasInfo
                objConfiguracaoExtratoClienteParcelasDesconsideradasInfoDelete.TipoPar_cecp = objConfiguracaoExtratoClienteParcelasDesconsideradasInfo.TipoPar_cecp
                objConfiguracaoExtratoClienteParcelasDesconsideradasInfoDelete.TipoVisao_cecp = objConfiguracaoExtratoClienteParcelasDesconsideradasInfo.TipoVisao_cecp
                Me.FindByPrimaryKey(objConfiguracaoExtratoClienteParcelasDesconsideradasInfoDelete)

                If Me.DefaultView.EOF = False Then
                    ' Only the current row is deleted, and only that row's change is accepted, so
                    ' other pending edits in the loaded rows are left as they are.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ConfiguracaoExtratoClienteParcelasDesconsideradasInfo
        Dim obj As New ConfiguracaoExtratoClienteParcelasDesconsideradasInfo
        ' With no current row, EOF or BOF is true and the object comes back with TipoPar_cecp
        ' Nothing and TipoVisao_cecp 0.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            obj.TipoPar_cecp = Me.TipoPar_cecp
            obj.TipoVisao_cecp = Me.TipoVisao_cecp
        End If
        Return obj
    End Function

    ''' <summary>
    ''' Each property builds a new parameter on every access: TipoPar_cecp as VarChar of size 3 and
    ''' TipoVisao_cecp as TinyInt with size 0. Their names keep the "@" prefix, which the insert
    ''' builder and AddJoinCondition strip.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property TipoPar_cecp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_cecp", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property TipoVisao_cecp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoVisao_cecp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-visible form of the column names, exposed as instance properties and handed out through
    ''' ColumnNamesCOM.
    ''' </summary>
    <ComClass()>
    Public Class ConfiguracaoExtratoClienteParcelasDesconsideradasColumnNames

        Public ReadOnly Property TipoPar_cecp As String
            Get
                Return "TipoPar_cecp"
            End Get
        End Property

        Public ReadOnly Property TipoVisao_cecp As String
            Get
                Return "TipoVisao_cecp"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time constants that the where, aggregate and join tear-offs use as column keys.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const TipoPar_cecp As String = "TipoPar_cecp"

        Public Const TipoVisao_cecp As String = "TipoVisao_cecp"

    End Class


    ''' <summary>
    ''' Plain holder for the two Field references; it does no lookups itself.
    ''' </summary>
    Private Class MyFields
        Public Property TipoPar_cecp As UAUADODB.Field
            Get
                Return Me._TipoPar_cecp
            End Get
            Set
                Me._TipoPar_cecp = value
            End Set
        End Property
        Public Property TipoVisao_cecp As UAUADODB.Field
            Get
                Return Me._TipoVisao_cecp
            End Get
            Set
                Me._TipoVisao_cecp = value
            End Set
        End Property

        Private _TipoPar_cecp As UAUADODB.Field
        Private _TipoVisao_cecp As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Each column property returns a cached WhereParameter with the Equal operand, registered on
    ''' the entity's Query on first access only. To put a second condition on the same column, use
    ''' TearOff, since every TearOff access registers a new parameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If (Me._tearOff Is Nothing) Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        Public ReadOnly Property TipoPar_cecp As Talledex.UAU.DAL.WhereParameter
            Get
                If (Me._TipoPar_cecp_W Is Nothing) Then
                    Me._TipoPar_cecp_W = Me.TearOff.TipoPar_cecp
                End If
                Return Me._TipoPar_cecp_W
            End Get
        End Property

        Public ReadOnly Property TipoVisao_cecp As Talledex.UAU.DAL.WhereParameter
            Get
                If (Me._TipoVisao_cecp_W Is Nothing) Then
                    Me._TipoVisao_cecp_W = Me.TearOff.TipoVisao_cecp
                End If
                Return Me._TipoVisao_cecp_W
            End Get
        End Property

        Private _TipoPar_cecp_W As Talledex.UAU.DAL.WhereParameter = Nothing

        Private _TipoVisao_cecp_W As Talledex.UAU.DAL.WhereParameter = Nothing


        ''' <summary>
        ''' Clearing the cache together with the Query's where parameters means the next column
        ''' access creates and registers a fresh condition, instead of returning one the query no
        ''' longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._TipoPar_cecp_W = Nothing
            Me._TipoVisao_cecp_W = Nothing

            Me._entity.Query.FlushWhereParameters()
        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity

        Private _tearOff As TearOffWhereParameter

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property TipoPar_cecp As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Built from the ColumnNames constant and a newly built Parameters object,
                    ' then registered with QuerySource as its table.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoPar_cecp, Parameters.TipoPar_cecp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoVisao_cecp As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoVisao_cecp, Parameters.TipoVisao_cecp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause

        End Class
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Each column is cached after first use, TearOff adds a
    ''' new AggregateParameter on each access, and AggregateClauseReset drops both the cache and the
    ''' Query's aggregate list.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If (Me._tearOff Is Nothing) Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        Public ReadOnly Property TipoPar_cecp As Talledex.UAU.DAL.AggregateParameter
            Get
                If (Me._TipoPar_cecp_W Is Nothing) Then
                    Me._TipoPar_cecp_W = Me.TearOff.TipoPar_cecp
                End If
                Return Me._TipoPar_cecp_W
            End Get
        End Property

        Public ReadOnly Property TipoVisao_cecp As Talledex.UAU.DAL.AggregateParameter
            Get
                If (Me._TipoVisao_cecp_W Is Nothing) Then
                    Me._TipoVisao_cecp_W = Me.TearOff.TipoVisao_cecp
                End If
                Return Me._TipoVisao_cecp_W
            End Get
        End Property

        Private _TipoPar_cecp_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _TipoVisao_cecp_W As Talledex.UAU.DAL.AggregateParameter = Nothing


        Public Sub AggregateClauseReset()

            Me._TipoPar_cecp_W = Nothing
            Me._TipoVisao_cecp_W = Nothing

            Me._entity.Query.FlushAggregateParameters()
        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity

        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property TipoPar_cecp As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Registered without a table name, unlike the where tear-off, which passes
                    ' QuerySource.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoPar_cecp, Parameters.TipoPar_cecp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoVisao_cecp As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoVisao_cecp, Parameters.TipoVisao_cecp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' Wraps one existing JoinParameter; the column properties and AddJoinCondition add conditions
    ''' to it, reusing any condition already stored under the same column key.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If (Me._tearOff Is Nothing) Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The cached conditions are cleared along with the dictionary; otherwise the column
        ''' properties would keep returning conditions no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._TipoPar_cecp_J = Nothing
            Me._TipoVisao_cecp_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
                                        Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = 1) As Talledex.UAU.DAL.JoinCondition

            Dim joincon As Talledex.UAU.DAL.JoinCondition
            Dim ColumnName As String
            If (FromJoinClause Is Nothing) Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                joincon = Me._joinparameter.JoinConditions(ColumnName)
            Else
                ' Operand is applied only here, when the condition is new.
                joincon = New Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincon)
            End If
            Return joincon
        End Function

        Public ReadOnly Property TipoPar_cecp As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._TipoPar_cecp_J Is Nothing Then
                    Me._TipoPar_cecp_J = Me.TearOff.TipoPar_cecp
                End If
                Return Me._TipoPar_cecp_J
            End Get
        End Property

        Public ReadOnly Property TipoVisao_cecp As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._TipoVisao_cecp_J Is Nothing Then
                    Me._TipoVisao_cecp_J = Me.TearOff.TipoVisao_cecp
                End If
                Return Me._TipoVisao_cecp_J
            End Get
        End Property

        Private _TipoPar_cecp_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _TipoVisao_cecp_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these look up the condition by column name
        ''' first, so repeated access returns the stored condition instead of adding a duplicate;
        ''' new conditions carry this table's name.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property TipoPar_cecp As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joinAnd As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPar_cecp) Then
                        joinAnd = Me._clause.JoinConditions(ColumnNames.TipoPar_cecp)
                    Else
                        joinAnd = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TipoPar_cecp, Parameters.TipoPar_cecp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoExtratoClienteParcelasDesconsideradas")
                        Me._clause.AddJoinCondition(joinAnd)
                    End If
                    Return joinAnd
                End Get
            End Property

            Public ReadOnly Property TipoVisao_cecp As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim joinAnd As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoVisao_cecp) Then
                        joinAnd = Me._clause.JoinConditions(ColumnNames.TipoVisao_cecp)
                    Else
                        joinAnd = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TipoVisao_cecp, Parameters.TipoVisao_cecp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoExtratoClienteParcelasDesconsideradas")
                        Me._clause.AddJoinCondition(joinAnd)
                    End If
                    Return joinAnd
                End Get
            End Property

            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' The indexer builds a new JoinClause wrapper on each access, or returns Nothing for an alias
    ''' that is not present, so callers need to check for Nothing. Cached column conditions live per
    ''' wrapper, but the underlying JoinParameter still holds one condition per column key.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
End Class
