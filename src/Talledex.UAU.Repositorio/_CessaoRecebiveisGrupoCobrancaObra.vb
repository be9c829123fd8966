Option Strict On
Option Explicit On 

Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Abstract data-access entity for the CessaoRecebiveisGrupoCobrancaObra table, used through
''' the concrete class of the same name without the underscore. It has a single integer identity
''' key, Id_crgco. AddNew, Insert and Alter all run ValidaDados before changing anything.
''' </summary>
Public MustInherit Class _CessaoRecebiveisGrupoCobrancaObra
    Inherits SqlClientEntity

    Public Sub New()
        ' Table name used by every statement this class builds.
        Me.QuerySource = "CessaoRecebiveisGrupoCobrancaObra"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
        ' Loads every row and column. A Nothing parameter list is passed because the statement
        ' has no placeholders.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads at most one row, because Id_crgco is the only primary key column.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Id_crgco As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = String.Empty

        ' The key value travels in the ListDictionary, not in the SQL text.
        parameters.Add(_CessaoRecebiveisGrupoCobrancaObra.Parameters.Id_crgco, Id_crgco)

        Dim strDeclaracao As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' At this point wherePrimaryKey is still empty, so the statement ends in "WHERE ". The
        ' key condition from GetWherePrimaryKey is only appended when the text is passed to
        ' LoadFromSql below. The declarations made by CriaDeclaracaoParametros come first,
        ' ahead of the SELECT.
        strDeclaracao += "SELECT * FROM [" & Me.QuerySource & "] WHERE " + wherePrimaryKey

        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' The pieces must stay in this order: parameter declarations, then SELECT ... WHERE,
        ' then the key condition. Any other order produces broken SQL.
        Return MyBase.LoadFromSql(strDeclaracao + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' One Field slot per column, handed to GetField together with the column name on every
    ''' access.
    ''' </summary>
    Private Class MyFields
        Public Property Id_crgco() As UAUADODB.Field
        Public Property IdCrgc_crgco() As UAUADODB.Field
        Public Property Empresa_crgco() As UAUADODB.Field
        Public Property Obra_crgco() As UAUADODB.Field
        Public Property NumPcbPix_crgco() As UAUADODB.Field
        Public Property NumPcbAvulso_crgco() As UAUADODB.Field
        Public Property NumPcbRemessa_crgco() As UAUADODB.Field
        Public Property NumTerminal_crgco() As UAUADODB.Field
        Public Property UsrCad_crgco() As UAUADODB.Field
        Public Property DataCad_crgco() As UAUADODB.Field
    End Class
    ''' <summary>
    ''' Shared by all typed accessors of this instance.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Creates one COM-visible names object on first call and returns that same object
    ''' afterwards. The nested ColumnNames constants are hidden from COM, so COM callers go
    ''' through this method instead.
    ''' </summary>
    Public Function ColumnNamesCOM() As CessaoRecebiveisGrupoCobrancaObraColumnNames
        If p Is Nothing Then
            p = New CessaoRecebiveisGrupoCobrancaObraColumnNames()
        End If

        Return p
    End Function

    ''' <summary>
    ''' Each typed accessor passes its cached Field slot together with the column name to
    ''' GetField. The name string must match ColumnNames exactly.
    ''' </summary>
    Public Overridable Property Id_crgco() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Id_crgco, "Id_crgco"))

        End Get
        Set(ByVal value As Integer)

            MyBase.SetInteger(MyBase.GetField(fields.Id_crgco, "Id_crgco"), value)
        End Set
    End Property

    Public Overridable Property IdCrgc_crgco() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.IdCrgc_crgco, "IdCrgc_crgco"))

        End Get
        Set(ByVal value As Integer)

            MyBase.SetInteger(MyBase.GetField(fields.IdCrgc_crgco, "IdCrgc_crgco"), value)
        End Set
    End Property

    ''' <summary>
    ''' Short property to match the SmallInt parameter declared for this column.
    ''' </summary>
    Public Overridable Property Empresa_crgco() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_crgco, "Empresa_crgco"))

        End Get
        Set(ByVal value As Short)

            MyBase.SetShort(MyBase.GetField(fields.Empresa_crgco, "Empresa_crgco"), value)
        End Set
    End Property

    Public Overridable Property Obra_crgco() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_crgco, "Obra_crgco"))

        End Get
        Set(ByVal value As String)

            MyBase.SetString(MyBase.GetField(fields.Obra_crgco, "Obra_crgco"), value)
        End Set
    End Property

    Public Overridable Property NumPcbPix_crgco() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPcbPix_crgco, "NumPcbPix_crgco"))

        End Get
        Set(ByVal value As Integer)

            MyBase.SetInteger(MyBase.GetField(fields.NumPcbPix_crgco, "NumPcbPix_crgco"), value)
        End Set
    End Property

    Public Overridable Property NumPcbAvulso_crgco() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPcbAvulso_crgco, "NumPcbAvulso_crgco"))

        End Get
        Set(ByVal value As Integer)

            MyBase.SetInteger(MyBase.GetField(fields.NumPcbAvulso_crgco, "NumPcbAvulso_crgco"), value)
        End Set
    End Property

    Public Overridable Property NumPcbRemessa_crgco() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPcbRemessa_crgco, "NumPcbRemessa_crgco"))

        End Get
        Set(ByVal value As Integer)

            MyBase.SetInteger(MyBase.GetField(fields.NumPcbRemessa_crgco, "NumPcbRemessa_crgco"), value)
        End Set
    End Property

    Public Overridable Property NumTerminal_crgco() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumTerminal_crgco, "NumTerminal_crgco"))

        End Get
        Set(ByVal value As Integer)

            MyBase.SetInteger(MyBase.GetField(fields.NumTerminal_crgco, "NumTerminal_crgco"), value)
        End Set
    End Property

    Public Overridable Property UsrCad_crgco() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_crgco, "UsrCad_crgco"))

        End Get
        Set(ByVal value As String)

            MyBase.SetString(MyBase.GetField(fields.UsrCad_crgco, "UsrCad_crgco"), value)
        End Set
    End Property

    Public Overridable Property DataCad_crgco() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_crgco, "DataCad_crgco"))

        End Get
        Set(ByVal value As DateTime)

            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_crgco, "DataCad_crgco"), value)
        End Set
    End Property

    ''' <summary>
    ''' The string form maps NULL to an empty string and back. Reading a NULL column gives "",
    ''' and assigning "" stores NULL rather than zero.
    ''' </summary>
    Public Overridable Property s_Id_crgco() As String
        Get
            If Me.IsColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.Id_crgco) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Id_crgco, "Id_crgco"))
            End If
        End Get
        Set(ByVal value As String)
            ' Only exactly String.Empty is treated as null. Any other text goes through
            ' SetIntegerAsString and the typed setter.
            If String.Empty = value Then
                Me.SetColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.Id_crgco)
            Else
                Id_crgco = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_IdCrgc_crgco() As String
        Get
            If Me.IsColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.IdCrgc_crgco) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.IdCrgc_crgco, "IdCrgc_crgco"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.IdCrgc_crgco)
            Else
                IdCrgc_crgco = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_Empresa_crgco() As String
        Get
            If Me.IsColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.Empresa_crgco) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_crgco, "Empresa_crgco"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.Empresa_crgco)
            Else
                Empresa_crgco = MyBase.SetShortAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_Obra_crgco() As String
        Get
            If Me.IsColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.Obra_crgco) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_crgco, "Obra_crgco"))
            End If
        End Get
        Set(ByVal value As String)
            ' For this string column, an empty string can never be stored through
            ' s_Obra_crgco; it always becomes NULL. The same holds for s_UsrCad_crgco.
            If String.Empty = value Then
                Me.SetColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.Obra_crgco)
            Else
                Obra_crgco = MyBase.SetStringAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_NumPcbPix_crgco() As String
        Get
            If Me.IsColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.NumPcbPix_crgco) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPcbPix_crgco, "NumPcbPix_crgco"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.NumPcbPix_crgco)
            Else
                NumPcbPix_crgco = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_NumPcbAvulso_crgco() As String
        Get
            If Me.IsColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.NumPcbAvulso_crgco) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPcbAvulso_crgco, "NumPcbAvulso_crgco"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.NumPcbAvulso_crgco)
            Else
                NumPcbAvulso_crgco = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_NumPcbRemessa_crgco() As String
        Get
            If Me.IsColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.NumPcbRemessa_crgco) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPcbRemessa_crgco, "NumPcbRemessa_crgco"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.NumPcbRemessa_crgco)
            Else
                NumPcbRemessa_crgco = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_NumTerminal_crgco() As String
        Get
            If Me.IsColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.NumTerminal_crgco) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumTerminal_crgco, "NumTerminal_crgco"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.NumTerminal_crgco)
            Else
                NumTerminal_crgco = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_UsrCad_crgco() As String
        Get
            If Me.IsColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.UsrCad_crgco) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_crgco, "UsrCad_crgco"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.UsrCad_crgco)
            Else
                UsrCad_crgco = MyBase.SetStringAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_DataCad_crgco() As String
        Get
            If Me.IsColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.DataCad_crgco) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_crgco, "DataCad_crgco"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_CessaoRecebiveisGrupoCobrancaObra.ColumnNames.DataCad_crgco)
            Else
                DataCad_crgco = MyBase.SetDateTimeAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Created once per entity and then reused, so conditions set through it accumulate until
    ''' WhereClauseReset is called.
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
    ''' Created once per entity and then reused, so aggregates accumulate until
    ''' AggregateClauseReset is called.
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

    ''' <summary>
    ''' Builds the insert from the same parameter list as the update, minus the identity column,
    ''' which the database fills.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmdAdd As Command = New CommandClass()
        Dim strColumns As StringBuilder = New StringBuilder()
        Dim strValues As StringBuilder = New StringBuilder()

        cmdAdd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmdAdd)

        Dim param As UAUADODB.Parameter
        For Each param In cmdAdd.Parameters

            ' Id_crgco is the identity column, so it is left out of the column list and the
            ' value list. It still stays in the collection so it can receive the generated key
            ' through the trailing SELECT.
            If param.Name <> _CessaoRecebiveisGrupoCobrancaObra.Parameters.Id_crgco.Name Then

                strColumns.Append("[")
                strColumns.Append(param.Name.Replace("@", ""))
                strColumns.Append("],")

                strValues.Append("?,")
            End If
        Next

        Dim temp As Parameter = New ParameterClass()
        ' Making the key parameter an output is what lets the SELECT after the INSERT hand the
        ' new identity back to the command.
        cmdAdd.Parameters.Item(_CessaoRecebiveisGrupoCobrancaObra.Parameters.Id_crgco.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' The statement is one batch of two commands: the INSERT, with one positional "?" per
        ' data column, then "SELECT ? = SCOPE_IDENTITY()", which writes the new identity into
        ' the last placeholder. ADO binds "?" markers by position, so the output parameter
        ' must be the last one in the collection, which is where CreateParameters appends it.
        ' With the nine data columns the text reads INSERT INTO
        ' [CessaoRecebiveisGrupoCobrancaObra] ([IdCrgc_crgco],...,[DataCad_crgco]) VALUES
        ' (?,?,?,?,?,?,?,?,?) SELECT ? = SCOPE_IDENTITY(). ToString(0, Length - 1) drops the
        ' trailing comma, so "[A],[B]," becomes "[A],[B]". This needs at least one non-key
        ' parameter, and CreateParameters always supplies nine.
        cmdAdd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
         " SELECT {3} = SCOPE_IDENTITY() " & _
         " ", Me.QuerySource, _
        strColumns.ToString(0, strColumns.Length - 1), _
        strValues.ToString(0, strValues.Length - 1), _
        "?")

        Return cmdAdd

    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' Unlike the insert, the update text is built by the base from the full parameter
        ' collection, with Id_crgco included.
        Dim cmdUpd As Command = New CommandClass()
        cmdUpd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmdUpd)

        cmdUpd.CommandText = MyBase.GetSQLUpdate(cmdUpd.Parameters)

        Return cmdUpd
    End Function

    ''' <summary>
    ''' Binds only the key. The WHERE clause from GetWherePrimaryKey is the whole filter, so one
    ''' row at most is affected.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim whereParameterList As StringBuilder = New StringBuilder()
        Dim cmdDelete As Command = New CommandClass()
        cmdDelete.CommandType = CommandTypeEnum.adCmdText

        cmdDelete.Parameters.Append(_CessaoRecebiveisGrupoCobrancaObra.Parameters.Id_crgco)

        ' Parameter declarations are placed before the DELETE, the same layout
        ' LoadByPrimaryKey uses for its SELECT.
        cmdDelete.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdDelete)
        cmdDelete.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmdDelete
    End Function
    ''' <summary>
    ''' The order here is the order of the positional "?" markers in the insert text. Id_crgco
    ''' must stay last so it lines up with the placeholder in the trailing SELECT. If it moves,
    ''' or a column is appended after it, the generated identity binds to a data column, and the
    ''' key parameter binds to an INSERT value slot.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobrancaObra.Parameters.IdCrgc_crgco)
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobrancaObra.Parameters.Empresa_crgco)
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobrancaObra.Parameters.Obra_crgco)
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobrancaObra.Parameters.NumPcbPix_crgco)
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobrancaObra.Parameters.NumPcbAvulso_crgco)
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobrancaObra.Parameters.NumPcbRemessa_crgco)
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobrancaObra.Parameters.NumTerminal_crgco)
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobrancaObra.Parameters.UsrCad_crgco)
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobrancaObra.Parameters.DataCad_crgco)
        ' Keep this line last. GetInsertCommand depends on the key being the final parameter.
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobrancaObra.Parameters.Id_crgco)
    End Sub
    ''' <summary>
    ''' The single key column. It is also the identity column returned by GetIdentityField.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Id_crgco"}
    End Function

    ''' <summary>
    ''' Same column as the key. GetInsertCommand leaves it out of the inserted columns for this
    ''' reason.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Id_crgco"
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based index by rewinding and stepping forward, so the cost
    ''' grows with Index. Index 0 or less lands on the first row. Index 3 makes three MoveNext
    ''' calls and lands on the fourth row. An Index at or beyond RowCount steps RowCount - 1
    ''' times, which leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        If Index >= MyBase.RowCount Then
            Me.Rewind()
            For iCounter As Integer = 0 To MyBase.RowCount - 2
                Me.MoveNext()
            Next
        Else

            ' Negative indexes are treated like 0.
            If Index <= 0 Then
                Me.Rewind()
                Exit Sub
            End If

            Me.Rewind()
            For iCounter As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created and handed to the query only once, on first access. Later accesses
    ''' return the same list, so joins added through it are the ones the query sees. Indexing
    ''' the proxy by an unknown alias returns Nothing, and each lookup by alias wraps the stored
    ''' JoinParameter in a new JoinClause.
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

    REM Metodo que valida os dados
    Private Sub ValidaDados(ByVal objCessaoRecebiveisGrupoCobrancaObraInfo As CessaoRecebiveisGrupoCobrancaObraInfo)

        ' Validation is the same for AddNew, Insert and Alter, so any new required-column rule
        ' belongs in ValidaDadosNotNull.
        Try

            REM Não permite valores NULL nas colunas que não aceitam Null
            REM conforme a Base de Dados
            ValidaDadosNotNull(objCessaoRecebiveisGrupoCobrancaObraInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    REM Metodo que valida os dados do Delete
    Private Sub ValidaDELETE(ByVal Id_crgco As Integer)

    End Sub
    REM Metodo que valida os dados
    Private Sub ValidaDadosNotNull(ByVal objCessaoRecebiveisGrupoCobrancaObraInfo As CessaoRecebiveisGrupoCobrancaObraInfo)

        ' Collects every offending column, not just the first. For example, both strings
        ' missing gives "Obra_crgco,UsrCad_crgco,", with the trailing comma kept.
        Dim strColunasQueNaoAceitamNull As String = ""

        Try


            ' Only the reference-typed columns can be checked for Nothing. The Integer and
            ' Short columns always hold a value and are not checked here.
            If objCessaoRecebiveisGrupoCobrancaObraInfo.Obra_crgco Is Nothing Then
                strColunasQueNaoAceitamNull += "Obra_crgco,"
            End If


            If objCessaoRecebiveisGrupoCobrancaObraInfo.UsrCad_crgco Is Nothing Then
                strColunasQueNaoAceitamNull += "UsrCad_crgco,"
            End If


            ' A DateTime can never be Nothing, so a missing registration date is detected by
            ' comparing against the value parsed from this midnight literal instead of with Is
            ' Nothing.
            If objCessaoRecebiveisGrupoCobrancaObraInfo.DataCad_crgco = CDate("#12:00:00 AM#") Then
                strColunasQueNaoAceitamNull += "DataCad_crgco,"
            End If


            ' Any non-empty list stops the save before the row or the database is touched. The
            ' column list is passed as the second argument of ExceptionValoresInvalidos.
            If strColunasQueNaoAceitamNull <> "" Then
                REM Alguma coluna que não aceita null é nula

                Throw New ExceptionValoresInvalidos("", strColunasQueNaoAceitamNull)
            End If


        Catch ex As Exception

            ' The bare Throw rethrows the same exception with its stack trace intact. The Try
            ' adds no handling of its own.
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Validates, then positions on the matching row or a new one, and copies the info values
    ''' into it. Nothing is written to the database here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCessaoRecebiveisGrupoCobrancaObraInfo As CessaoRecebiveisGrupoCobrancaObraInfo)

        Try

            REM dados validos ??? Esta função está em private/ser chamada por
            REM metodos Add/Alter
            Me.ValidaDados(objCessaoRecebiveisGrupoCobrancaObraInfo)

            ' When rows are already loaded, the key is looked up first. A match means the
            ' existing row is overwritten in place, and only a miss appends a new row. An
            ' entity with no rows always appends.
            If (MyBase.RowCount <> 0) Then
                REM A tabela não está vazia

                Me.FindByPrimaryKey(objCessaoRecebiveisGrupoCobrancaObraInfo)
                ' EOF after FindByPrimaryKey means no loaded row has that key.
                If Me.DefaultView.EOF Then
                    REM O registro é novo
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If


            ' Id_crgco is not copied from the info object. A new row gets its key from the
            ' database, and a found row keeps the key it already has.
            Me.IdCrgc_crgco = objCessaoRecebiveisGrupoCobrancaObraInfo.IdCrgc_crgco
            Me.Empresa_crgco = objCessaoRecebiveisGrupoCobrancaObraInfo.Empresa_crgco
            Me.Obra_crgco = objCessaoRecebiveisGrupoCobrancaObraInfo.Obra_crgco
            REM Inicio de Declaracoes de Campos - TIPO C
            If objCessaoRecebiveisGrupoCobrancaObraInfo.IsColumnNull(objCessaoRecebiveisGrupoCobrancaObraInfo.ColumnNames().NumPcbPix_crgco) Then
                ' The four integer columns accept NULL. When the info object marks one as
                ' null, the row column is set to NULL instead of copying the Integer, which
                ' could not carry a null.
                MyBase.SetColumnNull(objCessaoRecebiveisGrupoCobrancaObraInfo.ColumnNames().NumPcbPix_crgco)
            Else
                REM Inicio de Declaracoes de Campos - TIPO D
                Me.NumPcbPix_crgco = objCessaoRecebiveisGrupoCobrancaObraInfo.NumPcbPix_crgco
                REM Fim de Declaracoes de Campos - TIPO D
                REM Fim de Declaracoes de Campos - TIPO C
            End If
            REM Inicio de Declaracoes de Campos - TIPO C
            If objCessaoRecebiveisGrupoCobrancaObraInfo.IsColumnNull(objCessaoRecebiveisGrupoCobrancaObraInfo.ColumnNames().NumPcbAvulso_crgco) Then
                MyBase.SetColumnNull(objCessaoRecebiveisGrupoCobrancaObraInfo.ColumnNames().NumPcbAvulso_crgco)
            Else
                REM Inicio de Declaracoes de Campos - TIPO D
                Me.NumPcbAvulso_crgco = objCessaoRecebiveisGrupoCobrancaObraInfo.NumPcbAvulso_crgco
                REM Fim de Declaracoes de Campos - TIPO D
                REM Fim de Declaracoes de Campos - TIPO C
            End If
            REM Inicio de Declaracoes de Campos - TIPO C
            If objCessaoRecebiveisGrupoCobrancaObraInfo.IsColumnNull(objCessaoRecebiveisGrupoCobrancaObraInfo.ColumnNames().NumPcbRemessa_crgco) Then
                MyBase.SetColumnNull(objCessaoRecebiveisGrupoCobrancaObraInfo.ColumnNames().NumPcbRemessa_crgco)
            Else
                REM Inicio de Declaracoes de Campos - TIPO D
                Me.NumPcbRemessa_crgco = objCessaoRecebiveisGrupoCobrancaObraInfo.NumPcbRemessa_crgco
                REM Fim de Declaracoes de Campos - TIPO D
                REM Fim de Declaracoes de Campos - TIPO C
            End If
            REM Inicio de Declaracoes de Campos - TIPO C
            If objCessaoRecebiveisGrupoCobrancaObraInfo.IsColumnNull(objCessaoRecebiveisGrupoCobrancaObraInfo.ColumnNames().NumTerminal_crgco) Then
                MyBase.SetColumnNull(objCessaoRecebiveisGrupoCobrancaObraInfo.ColumnNames().NumTerminal_crgco)
            Else
                REM Inicio de Declaracoes de Campos - TIPO D
                Me.NumTerminal_crgco = objCessaoRecebiveisGrupoCobrancaObraInfo.NumTerminal_crgco
                REM Fim de Declaracoes de Campos - TIPO D
                REM Fim de Declaracoes de Campos - TIPO C
            End If
            ' Obra_crgco, UsrCad_crgco and DataCad_crgco are copied without a null check.
            ' ValidaDados above has already rejected a missing value for each of them.
            Me.UsrCad_crgco = objCessaoRecebiveisGrupoCobrancaObraInfo.UsrCad_crgco
            Me.DataCad_crgco = objCessaoRecebiveisGrupoCobrancaObraInfo.DataCad_crgco
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validates, inserts, and returns the key read from the info object after the insert.
    ''' </summary>
    Public Function Insert(ByVal objCessaoRecebiveisGrupoCobrancaObraInfo As CessaoRecebiveisGrupoCobrancaObraInfo) As Integer

        Try

            REM dados validos ??? Esta função está em private/ser chamada por
            REM metodos Add/Alter
            Me.ValidaDados(objCessaoRecebiveisGrupoCobrancaObraInfo)

            ' The info object itself is passed to the base Insert, and the key is then read
            ' back from that same object. The returned value is therefore whatever the object
            ' holds after the base call, not a value taken from the command.
            MyBase.Insert(CType(objCessaoRecebiveisGrupoCobrancaObraInfo, Info))

            REM Ao adicionar um novo registro, o banco atribui um novo ID,
            REM Nós recuperamos esse ID, caso ele ocorra
            Return objCessaoRecebiveisGrupoCobrancaObraInfo.Id_crgco

        Catch ex As Exception

            Throw

        End Try
    End Function


    ''' <summary>
    ''' Validation runs before the update, so a missing required column never reaches the
    ''' database through this method.
    ''' </summary>
    Public Sub Alter(ByVal objCessaoRecebiveisGrupoCobrancaObraInfo As CessaoRecebiveisGrupoCobrancaObraInfo)


        Try

            REM dados validos ??? Esta função está em private/ser chamada por
            REM metodos Add/Alter
            Me.ValidaDados(objCessaoRecebiveisGrupoCobrancaObraInfo)

            MyBase.Alter(objCessaoRecebiveisGrupoCobrancaObraInfo)


        Catch ex As Exception

            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Convenience overload for callers that only hold the key.
    ''' </summary>
    Public Sub Delete(ByVal Id_crgco As Integer)


        Dim _CessaoRecebiveisGrupoCobrancaObra As CessaoRecebiveisGrupoCobrancaObraInfo

        Try
            Me.ValidaDELETE(Id_crgco)

            ' Only Id_crgco is set. The delete path uses nothing but the key.
            _CessaoRecebiveisGrupoCobrancaObra = New CessaoRecebiveisGrupoCobrancaObraInfo

            _CessaoRecebiveisGrupoCobrancaObra.Id_crgco = Id_crgco

            Me.Delete(_CessaoRecebiveisGrupoCobrancaObra)

        Catch ex As Exception

            Throw

        End Try
    End Sub
    ''' <summary>
    ''' Deletes by key in the database, then removes the same row from the local recordset if it
    ''' is loaded there.
    ''' </summary>
    Public Sub Delete(ByVal objCessaoRecebiveisGrupoCobrancaObraInfo As CessaoRecebiveisGrupoCobrancaObraInfo)

        Dim objCessaoRecebiveisGrupoCobrancaObraDatabase As New CessaoRecebiveisGrupoCobrancaObra
        Dim objCessaoRecebiveisGrupoCobrancaObraInfoAux As CessaoRecebiveisGrupoCobrancaObraInfo

        Try
            ' Runs before anything is deleted. An exception from it stops both the database
            ' delete and the local delete.
            Me.ValidaDELETE(objCessaoRecebiveisGrupoCobrancaObraInfo.Id_crgco)

            ' The database delete runs first. The local cleanup below only needs the key, so
            ' it runs even if the caller filled nothing else.
            MyBase.Delete(objCessaoRecebiveisGrupoCobrancaObraInfo)

            ' After the database delete, the matching row is also removed from the locally
            ' loaded recordset so the in-memory set stays in step. An entity with no rows
            ' loaded skips this step.
            If (MyBase.RowCount <> 0) Then

                REM Guarda a posição atual e o filtro atual no objeto Recordset
                Me.ArmazenarPosicaoEFiltro()

                REM Busca o registro a ser excluido
                objCessaoRecebiveisGrupoCobrancaObraInfoAux = New CessaoRecebiveisGrupoCobrancaObraInfo

                ' The lookup uses a fresh info object that carries only the key, so other
                ' values in the caller's object play no part in finding the row.
                objCessaoRecebiveisGrupoCobrancaObraInfoAux.Id_crgco = objCessaoRecebiveisGrupoCobrancaObraInfo.Id_crgco

                ' FindByPrimaryKey moves the cursor and may change the filter. That is why the
                ' position and filter are stored before the lookup and restored after it, on
                ' both the found and the not-found paths.
                Me.FindByPrimaryKey(objCessaoRecebiveisGrupoCobrancaObraInfoAux)

                If Not (Me.DefaultView.EOF) Then
                    REM O registro já existe
                    REM e devemos executar o comando de exclusão

                    REM Utiliza o objeto Recordset para fazer a exclusão
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Only the current record's change is accepted, per adAffectCurrent.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                REM Restaura a posição atual e o filtro atual no objeto Recordset
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw

        End Try


    End Sub
    REM tipo de retorno CessaoRecebiveisGrupoCobrancaObraInfo ao inves 
    REM do objeto CessaoRecebiveisGrupoCobrancaObra
    REM assim nao ha necessidade de retornar o objeto inteiro, podendo ser retornado somente o objeto necessário, 
    REM nesse caso CessaoRecebiveisGrupoCobrancaObraInfo
    Public Function GetInfoData() As CessaoRecebiveisGrupoCobrancaObraInfo

        ' When the view is at BOF or at EOF (no current row), no field is copied, and the
        ' new info object is returned with its default values.
        Dim objCessaoRecebiveisGrupoCobrancaObraDatabase As CessaoRecebiveisGrupoCobrancaObraInfo = New CessaoRecebiveisGrupoCobrancaObraInfo

        REM se o DefaultView não for vazio
        If ((Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF)) Then
            REM Inicio de Declaracoes de Campos - TIPO D
            objCessaoRecebiveisGrupoCobrancaObraDatabase.Id_crgco = Me.Id_crgco
            REM Fim de Declaracoes de Campos - TIPO D
            REM Inicio de Declaracoes de Campos - TIPO D
            objCessaoRecebiveisGrupoCobrancaObraDatabase.IdCrgc_crgco = Me.IdCrgc_crgco
            REM Fim de Declaracoes de Campos - TIPO D
            REM Inicio de Declaracoes de Campos - TIPO D
            objCessaoRecebiveisGrupoCobrancaObraDatabase.Empresa_crgco = Me.Empresa_crgco
            REM Fim de Declaracoes de Campos - TIPO D
            REM Inicio de Declaracoes de Campos - TIPO D
            objCessaoRecebiveisGrupoCobrancaObraDatabase.Obra_crgco = Me.Obra_crgco
            REM Fim de Declaracoes de Campos - TIPO D
            REM Inicio de Declaracoes de Campos - TIPO C
            ' For a null column the info field is not assigned and keeps its default. A NULL
            ' integer column therefore reads as the Integer default in the returned object.
            If Not Me.IsColumnNull("NumPcbPix_crgco") Then
                REM Inicio de Declaracoes de Campos - TIPO D
                objCessaoRecebiveisGrupoCobrancaObraDatabase.NumPcbPix_crgco = Me.NumPcbPix_crgco
                REM Fim de Declaracoes de Campos - TIPO D
            End If
            REM Inicio de Declaracoes de Campos - TIPO C
            If Not Me.IsColumnNull("NumPcbAvulso_crgco") Then
                REM Inicio de Declaracoes de Campos - TIPO D
                objCessaoRecebiveisGrupoCobrancaObraDatabase.NumPcbAvulso_crgco = Me.NumPcbAvulso_crgco
                REM Fim de Declaracoes de Campos - TIPO D
            End If
            REM Inicio de Declaracoes de Campos - TIPO C
            If Not Me.IsColumnNull("NumPcbRemessa_crgco") Then
                REM Inicio de Declaracoes de Campos - TIPO D
                objCessaoRecebiveisGrupoCobrancaObraDatabase.NumPcbRemessa_crgco = Me.NumPcbRemessa_crgco
                REM Fim de Declaracoes de Campos - TIPO D
            End If
            REM Inicio de Declaracoes de Campos - TIPO C
            If Not Me.IsColumnNull("NumTerminal_crgco") Then
                REM Inicio de Declaracoes de Campos - TIPO D
                objCessaoRecebiveisGrupoCobrancaObraDatabase.NumTerminal_crgco = Me.NumTerminal_crgco
                REM Fim de Declaracoes de Campos - TIPO D
            End If
            REM Inicio de Declaracoes de Campos - TIPO D
            objCessaoRecebiveisGrupoCobrancaObraDatabase.UsrCad_crgco = Me.UsrCad_crgco
            REM Fim de Declaracoes de Campos - TIPO D
            REM Inicio de Declaracoes de Campos - TIPO D
            objCessaoRecebiveisGrupoCobrancaObraDatabase.DataCad_crgco = Me.DataCad_crgco
            REM Fim de Declaracoes de Campos - TIPO D
        End If

        Return objCessaoRecebiveisGrupoCobrancaObraDatabase

    End Function

End Class


Partial Class _CessaoRecebiveisGrupoCobrancaObra

    ''' <summary>
    ''' Parameter factories shared by the commands, the where and aggregate clauses, and the
    ''' join conditions. The names, less the "@", must match ColumnNames.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

        ''' <summary>
        ''' No Parameter is stored in this class. Each read calls CriaADODBAParameter again, so
        ''' a change made on one command's parameter, such as the output direction set by the
        ''' insert, is not kept here for the next caller.
        ''' </summary>
        Public Shared ReadOnly Property Id_crgco() As UAUADODB.Parameter
            Get
                Dim p As UAUADODB.Parameter
                p = UAUADODBUtil.CriaADODBAParameter("@Id_crgco", SqlDbType.Int, 0)
                Return p
            End Get
        End Property
        Public Shared ReadOnly Property IdCrgc_crgco() As UAUADODB.Parameter
            Get
                Dim p As UAUADODB.Parameter
                p = UAUADODBUtil.CriaADODBAParameter("@IdCrgc_crgco", SqlDbType.Int, 0)
                Return p
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_crgco() As UAUADODB.Parameter
            Get
                Dim p As UAUADODB.Parameter
                ' SmallInt, so the column holds -32768 to 32767, the same range as the Short
                ' property.
                p = UAUADODBUtil.CriaADODBAParameter("@Empresa_crgco", SqlDbType.SmallInt, 0)
                Return p
            End Get
        End Property
        Public Shared ReadOnly Property Obra_crgco() As UAUADODB.Parameter
            Get
                Dim p As UAUADODB.Parameter
                ' Declared length is 5 characters.
                p = UAUADODBUtil.CriaADODBAParameter("@Obra_crgco", SqlDbType.VarChar, 5)
                Return p
            End Get
        End Property
        Public Shared ReadOnly Property NumPcbPix_crgco() As UAUADODB.Parameter
            Get
                Dim p As UAUADODB.Parameter
                p = UAUADODBUtil.CriaADODBAParameter("@NumPcbPix_crgco", SqlDbType.Int, 0)
                Return p
            End Get
        End Property
        Public Shared ReadOnly Property NumPcbAvulso_crgco() As UAUADODB.Parameter
            Get
                Dim p As UAUADODB.Parameter
                p = UAUADODBUtil.CriaADODBAParameter("@NumPcbAvulso_crgco", SqlDbType.Int, 0)
                Return p
            End Get
        End Property
        Public Shared ReadOnly Property NumPcbRemessa_crgco() As UAUADODB.Parameter
            Get
                Dim p As UAUADODB.Parameter
                p = UAUADODBUtil.CriaADODBAParameter("@NumPcbRemessa_crgco", SqlDbType.Int, 0)
                Return p
            End Get
        End Property
        Public Shared ReadOnly Property NumTerminal_crgco() As UAUADODB.Parameter
            Get
                Dim p As UAUADODB.Parameter
                p = UAUADODBUtil.CriaADODBAParameter("@NumTerminal_crgco", SqlDbType.Int, 0)
                Return p
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_crgco() As UAUADODB.Parameter
            Get
                Dim p As UAUADODB.Parameter
                ' Declared length is 8 characters.
                p = UAUADODBUtil.CriaADODBAParameter("@UsrCad_crgco", SqlDbType.VarChar, 8)
                Return p
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_crgco() As UAUADODB.Parameter
            Get
                Dim p As UAUADODB.Parameter
                p = UAUADODBUtil.CriaADODBAParameter("@DataCad_crgco", SqlDbType.DateTime, 0)
                Return p
            End Get
        End Property
    End Class

    REM Classe que dá acesso aos nomes das colunas da tabela
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

        ''' <summary>
        ''' These names must match the table's columns and the parameter names without the "@",
        ''' because the insert strips the "@" to build its column list.
        ''' </summary>
        Public Const Id_crgco As String = "Id_crgco"
        Public Const IdCrgc_crgco As String = "IdCrgc_crgco"
        Public Const Empresa_crgco As String = "Empresa_crgco"
        Public Const Obra_crgco As String = "Obra_crgco"
        Public Const NumPcbPix_crgco As String = "NumPcbPix_crgco"
        Public Const NumPcbAvulso_crgco As String = "NumPcbAvulso_crgco"
        Public Const NumPcbRemessa_crgco As String = "NumPcbRemessa_crgco"
        Public Const NumTerminal_crgco As String = "NumTerminal_crgco"
        Public Const UsrCad_crgco As String = "UsrCad_crgco"
        Public Const DataCad_crgco As String = "DataCad_crgco"

    End Class

End Class


REM Classe que dá acesso aos nomes das colunas da tabela
Partial Public Class _CessaoRecebiveisGrupoCobrancaObra

    ''' <summary>
    ''' COM-exposed counterpart of ColumnNames. Each string returned here must stay identical to
    ''' the matching constant.
    ''' </summary>
    <ComClass()> Public Class CessaoRecebiveisGrupoCobrancaObraColumnNames
        Public ReadOnly Property Id_crgco() As String
            Get
                Return "Id_crgco"
            End Get
        End Property
        Public ReadOnly Property IdCrgc_crgco() As String
            Get
                Return "IdCrgc_crgco"
            End Get
        End Property
        Public ReadOnly Property Empresa_crgco() As String
            Get
                Return "Empresa_crgco"
            End Get
        End Property
        Public ReadOnly Property Obra_crgco() As String
            Get
                Return "Obra_crgco"
            End Get
        End Property
        Public ReadOnly Property NumPcbPix_crgco() As String
            Get
                Return "NumPcbPix_crgco"
            End Get
        End Property
        Public ReadOnly Property NumPcbAvulso_crgco() As String
            Get
                Return "NumPcbAvulso_crgco"
            End Get
        End Property
        Public ReadOnly Property NumPcbRemessa_crgco() As String
            Get
                Return "NumPcbRemessa_crgco"
            End Get
        End Property
        Public ReadOnly Property NumTerminal_crgco() As String
            Get
                Return "NumTerminal_crgco"
            End Get
        End Property
        Public ReadOnly Property UsrCad_crgco() As String
            Get
                Return "UsrCad_crgco"
            End Get
        End Property
        Public ReadOnly Property DataCad_crgco() As String
            Get
                Return "DataCad_crgco"
            End Get
        End Property
    End Class

    Private p As CessaoRecebiveisGrupoCobrancaObraColumnNames

End Class

REM Classes que especificam consultas de filtro (WHERE) e de agregação
Partial Public Class _CessaoRecebiveisGrupoCobrancaObra

    ''' <summary>
    ''' Holds the entity whose Query receives every condition created through this clause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Builds conditions without caching them. The properties on WhereClause keep the first
        ''' one created per column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Every read adds a new equality condition to the query. Reading TearOff.Id_crgco
            ''' twice therefore leaves two conditions on the same column.
            ''' </summary>
            Public ReadOnly Property Id_crgco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_crgco, Parameters.Id_crgco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdCrgc_crgco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IdCrgc_crgco, Parameters.IdCrgc_crgco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_crgco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_crgco, Parameters.Empresa_crgco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_crgco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_crgco, Parameters.Obra_crgco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcbPix_crgco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPcbPix_crgco, Parameters.NumPcbPix_crgco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcbAvulso_crgco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPcbAvulso_crgco, Parameters.NumPcbAvulso_crgco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcbRemessa_crgco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPcbRemessa_crgco, Parameters.NumPcbRemessa_crgco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTerminal_crgco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTerminal_crgco, Parameters.NumTerminal_crgco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_crgco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_crgco, Parameters.UsrCad_crgco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_crgco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_crgco, Parameters.DataCad_crgco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The first read creates the condition through TearOff, which also registers it with
        ''' the query. Later reads return the same object, so setting its value again changes
        ''' that one condition instead of adding a second.
        ''' </summary>
        Public ReadOnly Property Id_crgco() As WhereParameter
            Get
                If _Id_crgco_W Is Nothing Then
                    _Id_crgco_W = TearOff.Id_crgco
                End If
                Return _Id_crgco_W
            End Get
        End Property

        Public ReadOnly Property IdCrgc_crgco() As WhereParameter
            Get
                If _IdCrgc_crgco_W Is Nothing Then
                    _IdCrgc_crgco_W = TearOff.IdCrgc_crgco
                End If
                Return _IdCrgc_crgco_W
            End Get
        End Property

        Public ReadOnly Property Empresa_crgco() As WhereParameter
            Get
                If _Empresa_crgco_W Is Nothing Then
                    _Empresa_crgco_W = TearOff.Empresa_crgco
                End If
                Return _Empresa_crgco_W
            End Get
        End Property

        Public ReadOnly Property Obra_crgco() As WhereParameter
            Get
                If _Obra_crgco_W Is Nothing Then
                    _Obra_crgco_W = TearOff.Obra_crgco
                End If
                Return _Obra_crgco_W
            End Get
        End Property

        Public ReadOnly Property NumPcbPix_crgco() As WhereParameter
            Get
                If _NumPcbPix_crgco_W Is Nothing Then
                    _NumPcbPix_crgco_W = TearOff.NumPcbPix_crgco
                End If
                Return _NumPcbPix_crgco_W
            End Get
        End Property

        Public ReadOnly Property NumPcbAvulso_crgco() As WhereParameter
            Get
                If _NumPcbAvulso_crgco_W Is Nothing Then
                    _NumPcbAvulso_crgco_W = TearOff.NumPcbAvulso_crgco
                End If
                Return _NumPcbAvulso_crgco_W
            End Get
        End Property

        Public ReadOnly Property NumPcbRemessa_crgco() As WhereParameter
            Get
                If _NumPcbRemessa_crgco_W Is Nothing Then
                    _NumPcbRemessa_crgco_W = TearOff.NumPcbRemessa_crgco
                End If
                Return _NumPcbRemessa_crgco_W
            End Get
        End Property

        Public ReadOnly Property NumTerminal_crgco() As WhereParameter
            Get
                If _NumTerminal_crgco_W Is Nothing Then
                    _NumTerminal_crgco_W = TearOff.NumTerminal_crgco
                End If
                Return _NumTerminal_crgco_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_crgco() As WhereParameter
            Get
                If _UsrCad_crgco_W Is Nothing Then
                    _UsrCad_crgco_W = TearOff.UsrCad_crgco
                End If
                Return _UsrCad_crgco_W
            End Get
        End Property

        Public ReadOnly Property DataCad_crgco() As WhereParameter
            Get
                If _DataCad_crgco_W Is Nothing Then
                    _DataCad_crgco_W = TearOff.DataCad_crgco
                End If
                Return _DataCad_crgco_W
            End Get
        End Property

        Private _Id_crgco_W As WhereParameter = Nothing
        Private _IdCrgc_crgco_W As WhereParameter = Nothing
        Private _Empresa_crgco_W As WhereParameter = Nothing
        Private _Obra_crgco_W As WhereParameter = Nothing
        Private _NumPcbPix_crgco_W As WhereParameter = Nothing
        Private _NumPcbAvulso_crgco_W As WhereParameter = Nothing
        Private _NumPcbRemessa_crgco_W As WhereParameter = Nothing
        Private _NumTerminal_crgco_W As WhereParameter = Nothing
        Private _UsrCad_crgco_W As WhereParameter = Nothing
        Private _DataCad_crgco_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached per-column conditions and also flushes them from the query. Both
        ''' steps are needed: dropping only the cache leaves the conditions in the query, and
        ''' flushing only the query leaves cached handles to conditions the query no longer
        ''' holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Id_crgco_W = Nothing
            _IdCrgc_crgco_W = Nothing
            _Empresa_crgco_W = Nothing
            _Obra_crgco_W = Nothing
            _NumPcbPix_crgco_W = Nothing
            _NumPcbAvulso_crgco_W = Nothing
            _NumPcbRemessa_crgco_W = Nothing
            _NumTerminal_crgco_W = Nothing
            _UsrCad_crgco_W = Nothing
            _DataCad_crgco_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Same structure as WhereClause, but it registers aggregate parameters instead of filter
    ''' conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause
        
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

        ''' <summary>
        ''' Builds aggregates without caching them.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            ''' <summary>
            ''' Each read registers one more aggregate on this column with the query.
            ''' </summary>
            Public ReadOnly Property Id_crgco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_crgco, Parameters.Id_crgco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdCrgc_crgco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdCrgc_crgco, Parameters.IdCrgc_crgco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_crgco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_crgco, Parameters.Empresa_crgco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_crgco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_crgco, Parameters.Obra_crgco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcbPix_crgco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPcbPix_crgco, Parameters.NumPcbPix_crgco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcbAvulso_crgco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPcbAvulso_crgco, Parameters.NumPcbAvulso_crgco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcbRemessa_crgco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPcbRemessa_crgco, Parameters.NumPcbRemessa_crgco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTerminal_crgco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTerminal_crgco, Parameters.NumTerminal_crgco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_crgco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_crgco, Parameters.UsrCad_crgco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_crgco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_crgco, Parameters.DataCad_crgco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Cached like the where properties. Only the first read registers the aggregate.
        ''' </summary>
        Public ReadOnly Property Id_crgco() As AggregateParameter
            Get
                If _Id_crgco_W Is Nothing Then
                    _Id_crgco_W = TearOff.Id_crgco
                End If
                Return _Id_crgco_W
            End Get
        End Property

        Public ReadOnly Property IdCrgc_crgco() As AggregateParameter
            Get
                If _IdCrgc_crgco_W Is Nothing Then
                    _IdCrgc_crgco_W = TearOff.IdCrgc_crgco
                End If
                Return _IdCrgc_crgco_W
            End Get
        End Property

        Public ReadOnly Property Empresa_crgco() As AggregateParameter
            Get
                If _Empresa_crgco_W Is Nothing Then
                    _Empresa_crgco_W = TearOff.Empresa_crgco
                End If
                Return _Empresa_crgco_W
            End Get
        End Property

        Public ReadOnly Property Obra_crgco() As AggregateParameter
            Get
                If _Obra_crgco_W Is Nothing Then
                    _Obra_crgco_W = TearOff.Obra_crgco
                End If
                Return _Obra_crgco_W
            End Get
        End Property

        Public ReadOnly Property NumPcbPix_crgco() As AggregateParameter
            Get
                If _NumPcbPix_crgco_W Is Nothing Then
                    _NumPcbPix_crgco_W = TearOff.NumPcbPix_crgco
                End If
                Return _NumPcbPix_crgco_W
            End Get
        End Property

        Public ReadOnly Property NumPcbAvulso_crgco() As AggregateParameter
            Get
                If _NumPcbAvulso_crgco_W Is Nothing Then
                    _NumPcbAvulso_crgco_W = TearOff.NumPcbAvulso_crgco
                End If
                Return _NumPcbAvulso_crgco_W
            End Get
        End Property

        Public ReadOnly Property NumPcbRemessa_crgco() As AggregateParameter
            Get
                If _NumPcbRemessa_crgco_W Is Nothing Then
                    _NumPcbRemessa_crgco_W = TearOff.NumPcbRemessa_crgco
                End If
                Return _NumPcbRemessa_crgco_W
            End Get
        End Property

        Public ReadOnly Property NumTerminal_crgco() As AggregateParameter
            Get
                If _NumTerminal_crgco_W Is Nothing Then
                    _NumTerminal_crgco_W = TearOff.NumTerminal_crgco
                End If
                Return _NumTerminal_crgco_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_crgco() As AggregateParameter
            Get
                If _UsrCad_crgco_W Is Nothing Then
                    _UsrCad_crgco_W = TearOff.UsrCad_crgco
                End If
                Return _UsrCad_crgco_W
            End Get
        End Property

        Public ReadOnly Property DataCad_crgco() As AggregateParameter
            Get
                If _DataCad_crgco_W Is Nothing Then
                    _DataCad_crgco_W = TearOff.DataCad_crgco
                End If
                Return _DataCad_crgco_W
            End Get
        End Property

        Private _Id_crgco_W As AggregateParameter = Nothing
        Private _IdCrgc_crgco_W As AggregateParameter = Nothing
        Private _Empresa_crgco_W As AggregateParameter = Nothing
        Private _Obra_crgco_W As AggregateParameter = Nothing
        Private _NumPcbPix_crgco_W As AggregateParameter = Nothing
        Private _NumPcbAvulso_crgco_W As AggregateParameter = Nothing
        Private _NumPcbRemessa_crgco_W As AggregateParameter = Nothing
        Private _NumTerminal_crgco_W As AggregateParameter = Nothing
        Private _UsrCad_crgco_W As AggregateParameter = Nothing
        Private _DataCad_crgco_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregates and flushes them from the query, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Id_crgco_W = Nothing
            _IdCrgc_crgco_W = Nothing
            _Empresa_crgco_W = Nothing
            _Obra_crgco_W = Nothing
            _NumPcbPix_crgco_W = Nothing
            _NumPcbAvulso_crgco_W = Nothing
            _NumPcbRemessa_crgco_W = Nothing
            _NumTerminal_crgco_W = Nothing
            _UsrCad_crgco_W = Nothing
            _DataCad_crgco_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

End Class

REM Classe que dá acesso às condições de junção (JOIN)
Partial Public Class _CessaoRecebiveisGrupoCobrancaObra

    REM Classe que dá acesso às condições de junção (JOIN) desta tabela
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        REM Construtor
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        REM Propriedade de criação por demanda
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off works directly on the JoinParameter, so conditions it adds
                    ' are visible to every JoinClause that wraps the same parameter.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Adds a column of the joined table to the result set. ClearResultColumn removes
            ' all of them.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' Empties the condition dictionary of this join, then sets the _*_J fields
            ' back to Nothing.
            Me._joinparameter.JoinConditions.Clear()
            Me._Id_crgco_J = Nothing
            Me._IdCrgc_crgco_J = Nothing
            Me._Empresa_crgco_J = Nothing
            Me._Obra_crgco_J = Nothing
            Me._NumPcbPix_crgco_J = Nothing
            Me._NumPcbAvulso_crgco_J = Nothing
            Me._NumPcbRemessa_crgco_J = Nothing
            Me._NumTerminal_crgco_J = Nothing
            Me._UsrCad_crgco_J = Nothing
            Me._DataCad_crgco_J = Nothing
        End Sub

        REM Função que irá empilhar uma condição na declaração JOIN, tendo como base a entity corrente
        REM Se esta condição já tiver sido inserida anteriormente, ele devolve esta mesa expressão
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' The dictionary key decides deduplication. A column of this table uses the bare
            ' column name, for example "Obra_crgco". A column from another joined clause is
            ' qualified by that clause's alias. If the key is already present, the stored
            ' condition is returned and nothing is added.
            Dim JoinCondiction As JoinCondition
            Dim stringkey As String

            REM Montando a key a ser usada no dicionário
            If FromJoinClause Is Nothing Then
                REM É uma coluna da própria tabela. 
                stringkey = ColumnParameter.Name.Replace("@", "")
            Else
                ' For example, alias "o" and parameter "@Obra_crgco" give the key
                ' "[o].[Obra_crgco]".
                stringkey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            REM Verificando se já tem uma condição com esta coluna
            If Me._joinparameter.JoinConditions.ContainsKey(stringkey) Then
                REM Já existe uma coluna com este join associado; retornar esta mesmo.
                JoinCondiction = Me._joinparameter.JoinConditions(stringkey)
            Else
                REM Só constroi se já não tiver.
                JoinCondiction = New JoinCondition(stringkey, ColumnParameter, "", Operand, False, Nothing, Nothing)

                Me._joinparameter.AddJoinCondition(JoinCondiction)
            End If

            REM Retornando esta condição, seja a que já existia ou a nova que ela criou
            Return JoinCondiction
        End Function

        REM propriedade que retorna o objeto JoinCondition que representa o 
        REM valor de chaveação para a coluna Id_crgco nas seleções JOIN que esta entity faz a uma outra entidade
        Public ReadOnly Property Id_crgco() As JoinCondition
            Get
                ' The cache belongs to this JoinClause instance only. Because the proxy
                ' indexer returns a new wrapper on every lookup, it is the shared dictionary,
                ' not this field, that keeps one condition per column.
                If _Id_crgco_J Is Nothing Then
                    _Id_crgco_J = TearOff.Id_crgco
                End If
                Return _Id_crgco_J
            End Get
        End Property
        Private _Id_crgco_J As JoinCondition = Nothing

        REM propriedade que retorna o objeto JoinCondition que representa o 
        REM valor de chaveação para a coluna IdCrgc_crgco nas seleções JOIN que esta entity faz a uma outra entidade
        Public ReadOnly Property IdCrgc_crgco() As JoinCondition
            Get
                If _IdCrgc_crgco_J Is Nothing Then
                    _IdCrgc_crgco_J = TearOff.IdCrgc_crgco
                End If
                Return _IdCrgc_crgco_J
            End Get
        End Property
        Private _IdCrgc_crgco_J As JoinCondition = Nothing

        REM propriedade que retorna o objeto JoinCondition que representa o 
        REM valor de chaveação para a coluna Empresa_crgco nas seleções JOIN que esta entity faz a uma outra entidade
        Public ReadOnly Property Empresa_crgco() As JoinCondition
            Get
                If _Empresa_crgco_J Is Nothing Then
                    _Empresa_crgco_J = TearOff.Empresa_crgco
                End If
                Return _Empresa_crgco_J
            End Get
        End Property
        Private _Empresa_crgco_J As JoinCondition = Nothing

        REM propriedade que retorna o objeto JoinCondition que representa o 
        REM valor de chaveação para a coluna Obra_crgco nas seleções JOIN que esta entity faz a uma outra entidade
        Public ReadOnly Property Obra_crgco() As JoinCondition
            Get
                If _Obra_crgco_J Is Nothing Then
                    _Obra_crgco_J = TearOff.Obra_crgco
                End If
                Return _Obra_crgco_J
            End Get
        End Property
        Private _Obra_crgco_J As JoinCondition = Nothing

        REM propriedade que retorna o objeto JoinCondition que representa o 
        REM valor de chaveação para a coluna NumPcbPix_crgco nas seleções JOIN que esta entity faz a uma outra entidade
        Public ReadOnly Property NumPcbPix_crgco() As JoinCondition
            Get
                If _NumPcbPix_crgco_J Is Nothing Then
                    _NumPcbPix_crgco_J = TearOff.NumPcbPix_crgco
                End If
                Return _NumPcbPix_crgco_J
            End Get
        End Property
        Private _NumPcbPix_crgco_J As JoinCondition = Nothing

        REM propriedade que retorna o objeto JoinCondition que representa o 
        REM valor de chaveação para a coluna NumPcbAvulso_crgco nas seleções JOIN que esta entity faz a uma outra entidade
        Public ReadOnly Property NumPcbAvulso_crgco() As JoinCondition
            Get
                If _NumPcbAvulso_crgco_J Is Nothing Then
                    _NumPcbAvulso_crgco_J = TearOff.NumPcbAvulso_crgco
                End If
                Return _NumPcbAvulso_crgco_J
            End Get
        End Property
        Private _NumPcbAvulso_crgco_J As JoinCondition = Nothing

        REM propriedade que retorna o objeto JoinCondition que representa o 
        REM valor de chaveação para a coluna NumPcbRemessa_crgco nas seleções JOIN que esta entity faz a uma outra entidade
        Public ReadOnly Property NumPcbRemessa_crgco() As JoinCondition
            Get
                If _NumPcbRemessa_crgco_J Is Nothing Then
                    _NumPcbRemessa_crgco_J = TearOff.NumPcbRemessa_crgco
                End If
                Return _NumPcbRemessa_crgco_J
            End Get
        End Property
        Private _NumPcbRemessa_crgco_J As JoinCondition = Nothing

        REM propriedade que retorna o objeto JoinCondition que representa o 
        REM valor de chaveação para a coluna NumTerminal_crgco nas seleções JOIN que esta entity faz a uma outra entidade
        Public ReadOnly Property NumTerminal_crgco() As JoinCondition
            Get
                If _NumTerminal_crgco_J Is Nothing Then
                    _NumTerminal_crgco_J = TearOff.NumTerminal_crgco
                End If
                Return _NumTerminal_crgco_J
            End Get
        End Property
        Private _NumTerminal_crgco_J As JoinCondition = Nothing

        REM propriedade que retorna o objeto JoinCondition que representa o 
        REM valor de chaveação para a coluna UsrCad_crgco nas seleções JOIN que esta entity faz a uma outra entidade
        Public ReadOnly Property UsrCad_crgco() As JoinCondition
            Get
                If _UsrCad_crgco_J Is Nothing Then
                    _UsrCad_crgco_J = TearOff.UsrCad_crgco
                End If
                Return _UsrCad_crgco_J
            End Get
        End Property
        Private _UsrCad_crgco_J As JoinCondition = Nothing

        REM propriedade que retorna o objeto JoinCondition que representa o 
        REM valor de chaveação para a coluna DataCad_crgco nas seleções JOIN que esta entity faz a uma outra entidade
        Public ReadOnly Property DataCad_crgco() As JoinCondition
            Get
                If _DataCad_crgco_J Is Nothing Then
                    _DataCad_crgco_J = TearOff.DataCad_crgco
                End If
                Return _DataCad_crgco_J
            End Get
        End Property
        Private _DataCad_crgco_J As JoinCondition = Nothing

        REM tearoff class para acesso de colunas
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

            REM construtor da classe
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            REM COLUNA: propriedade para retorno do objeto join para a coluna
            Public ReadOnly Property Id_crgco() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    ' Keys here are the bare column names, the same keys AddJoinCondition
                    ' builds for this table's own columns. Both paths therefore share one
                    ' dictionary entry per column.
                    If Me._clause.JoinConditions.ContainsKey("Id_crgco") Then
                        REM Já existe uma coluna com este join associado; retornar esta mesmo.
                        where = Me._clause.JoinConditions("Id_crgco")
                    Else
                        REM Só constroi se já não tiver.
                        where = New JoinCondition("Id_crgco", Parameters.Id_crgco, "", WhereParameter.Operand.Equal, False, Nothing, "CessaoRecebiveisGrupoCobrancaObra")
                        ' A new condition here carries the table name
                        ' "CessaoRecebiveisGrupoCobrancaObra" as its last argument. Conditions
                        ' created by AddJoinCondition pass Nothing in that position.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            REM COLUNA: propriedade para retorno do objeto join para a coluna
            Public ReadOnly Property IdCrgc_crgco() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    If Me._clause.JoinConditions.ContainsKey("IdCrgc_crgco") Then
                        REM Já existe uma coluna com este join associado; retornar esta mesmo.
                        where = Me._clause.JoinConditions("IdCrgc_crgco")
                    Else
                        REM Só constroi se já não tiver.
                        where = New JoinCondition("IdCrgc_crgco", Parameters.IdCrgc_crgco, "", WhereParameter.Operand.Equal, False, Nothing, "CessaoRecebiveisGrupoCobrancaObra")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            REM COLUNA: propriedade para retorno do objeto join para a coluna
            Public ReadOnly Property Empresa_crgco() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    If Me._clause.JoinConditions.ContainsKey("Empresa_crgco") Then
                        REM Já existe uma coluna com este join associado; retornar esta mesmo.
                        where = Me._clause.JoinConditions("Empresa_crgco")
                    Else
                        REM Só constroi se já não tiver.
                        where = New JoinCondition("Empresa_crgco", Parameters.Empresa_crgco, "", WhereParameter.Operand.Equal, False, Nothing, "CessaoRecebiveisGrupoCobrancaObra")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            REM COLUNA: propriedade para retorno do objeto join para a coluna
            Public ReadOnly Property Obra_crgco() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    If Me._clause.JoinConditions.ContainsKey("Obra_crgco") Then
                        REM Já existe uma coluna com este join associado; retornar esta mesmo.
                        where = Me._clause.JoinConditions("Obra_crgco")
                    Else
                        REM Só constroi se já não tiver.
                        where = New JoinCondition("Obra_crgco", Parameters.Obra_crgco, "", WhereParameter.Operand.Equal, False, Nothing, "CessaoRecebiveisGrupoCobrancaObra")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            REM COLUNA: propriedade para retorno do objeto join para a coluna
            Public ReadOnly Property NumPcbPix_crgco() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    If Me._clause.JoinConditions.ContainsKey("NumPcbPix_crgco") Then
                        REM Já existe uma coluna com este join associado; retornar esta mesmo.
                        where = Me._clause.JoinConditions("NumPcbPix_crgco")
                    Else
                        REM Só constroi se já não tiver.
                        where = New JoinCondition("NumPcbPix_crgco", Parameters.NumPcbPix_crgco, "", WhereParameter.Operand.Equal, False, Nothing, "CessaoRecebiveisGrupoCobrancaObra")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            REM COLUNA: propriedade para retorno do objeto join para a coluna
            Public ReadOnly Property NumPcbAvulso_crgco() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    If Me._clause.JoinConditions.ContainsKey("NumPcbAvulso_crgco") Then
                        REM Já existe uma coluna com este join associado; retornar esta mesmo.
                        where = Me._clause.JoinConditions("NumPcbAvulso_crgco")
                    Else
                        REM Só constroi se já não tiver.
                        where = New JoinCondition("NumPcbAvulso_crgco", Parameters.NumPcbAvulso_crgco, "", WhereParameter.Operand.Equal, False, Nothing, "CessaoRecebiveisGrupoCobrancaObra")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            REM COLUNA: propriedade para retorno do objeto join para a coluna
            Public ReadOnly Property NumPcbRemessa_crgco() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    If Me._clause.JoinConditions.ContainsKey("NumPcbRemessa_crgco") Then
                        REM Já existe uma coluna com este join associado; retornar esta mesmo.
                        where = Me._clause.JoinConditions("NumPcbRemessa_crgco")
                    Else
                        REM Só constroi se já não tiver.
                        where = New JoinCondition("NumPcbRemessa_crgco", Parameters.NumPcbRemessa_crgco, "", WhereParameter.Operand.Equal, False, Nothing, "CessaoRecebiveisGrupoCobrancaObra")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            REM COLUNA: propriedade para retorno do objeto join para a coluna
            Public ReadOnly Property NumTerminal_crgco() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    If Me._clause.JoinConditions.ContainsKey("NumTerminal_crgco") Then
                        REM Já existe uma coluna com este join associado; retornar esta mesmo.
                        where = Me._clause.JoinConditions("NumTerminal_crgco")
                    Else
                        REM Só constroi se já não tiver.
                        where = New JoinCondition("NumTerminal_crgco", Parameters.NumTerminal_crgco, "", WhereParameter.Operand.Equal, False, Nothing, "CessaoRecebiveisGrupoCobrancaObra")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            REM COLUNA: propriedade para retorno do objeto join para a coluna
            Public ReadOnly Property UsrCad_crgco() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_crgco") Then
                        REM Já existe uma coluna com este join associado; retornar esta mesmo.
                        where = Me._clause.JoinConditions("UsrCad_crgco")
                    Else
                        REM Só constroi se já não tiver.
                        where = New JoinCondition("UsrCad_crgco", Parameters.UsrCad_crgco, "", WhereParameter.Operand.Equal, False, Nothing, "CessaoRecebiveisGrupoCobrancaObra")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            REM COLUNA: propriedade para retorno do objeto join para a coluna
            Public ReadOnly Property DataCad_crgco() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    If Me._clause.JoinConditions.ContainsKey("DataCad_crgco") Then
                        REM Já existe uma coluna com este join associado; retornar esta mesmo.
                        where = Me._clause.JoinConditions("DataCad_crgco")
                    Else
                        REM Só constroi se já não tiver.
                        where = New JoinCondition("DataCad_crgco", Parameters.DataCad_crgco, "", WhereParameter.Operand.Equal, False, Nothing, "CessaoRecebiveisGrupoCobrancaObra")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            REM variável da classe
            Private _clause as JoinParameter
            
        End Class
        
    End Class
    
End Class

REM Classe que dá acesso aos dados de join
Partial Public Class _CessaoRecebiveisGrupoCobrancaObra

    REM Classe que dá acesso aos dados da junção
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
    
        REM criação do indexador para acesso ao array
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                REM Verifica se a chave para esta coluna já existe na coleção.
                If MyBase.Contains(JoinedAlias) Then
                    REM se existir uma coluna com este já existe, retornar o objeto dela
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    REM retorna objeto nulo
                    Return Nothing
                End If
            End Get
        End Property
        
    End Class
End Class
