' Maps the OcorrenciaEvento table onto an entity that holds its rows in a recordset: typed and
' string properties read and write the current row's columns through inherited SqlClientEntity
' accessors, and the loaders fill the recordset with SQL built from QuerySource. Writes start from
' an OcorrenciaEventoInfo object, pass through ValidaDados, which throws when required values are
' absent, and then go to the base Insert, Alter, Delete or AddNew, while the overridden
' Get*Command methods supply the SQL text the base class runs. The nested Parameters class holds
' every parameter name, SQL type and size, and loads, commands, filters, aggregates and joins all
' draw on it. Where, Aggregate and Joins are created on first use and record their state in the
' inherited Query object, where it stays until the matching reset or flush. The order of columns
' in CreateParameters fixes the order of columns and positional placeholders in the INSERT.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports UAUADODB.DataTypeEnum
Imports UAUADODB.CommandTypeEnum
Imports UAUADODB.AffectEnum

Imports Talledex.UAU.DAL

''' <summary>
''' Base entity for the OcorrenciaEvento table, whose key has three columns: CodEmp_ocEvt,
''' CodEvento_ocEvt and NumOcorrencia_ocEvt. It is MustInherit, so callers work through a derived
''' class such as OcorrenciaEvento.
''' </summary>
Public MustInherit Class _OcorrenciaEvento
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name used by every statement below: LoadAll uses it without
        ' brackets, while the key load, INSERT, DELETE and Where filters use it as given or in
        ' square brackets.
        Me.QuerySource = "OcorrenciaEvento"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table into the recordset. No parameters are needed, so Nothing goes
    ''' to LoadFromSql, and the Boolean it returns is passed back unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, adCmdText)
    End Function

    ''' <summary>
    ''' Loads the single row matching the three key values. Each argument type matches the SQL type
    ''' of its parameter: Short for SmallInt, Long for BigInt and Integer for Integer.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodEmp_ocEvt As Short, ByVal CodEvento_ocEvt As Long, ByVal NumOcorrencia_ocEvt As Integer) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim cmd As String = ""

        ' The dictionary is keyed by the Parameter objects from the Parameters class, so the
        ' parameter names used here match the ones GetWherePrimaryKey puts in the WHERE text.
        parametros.Add(_OcorrenciaEvento.Parameters.CodEmp_ocEvt, CodEmp_ocEvt)
        parametros.Add(_OcorrenciaEvento.Parameters.CodEvento_ocEvt, CodEvento_ocEvt)
        parametros.Add(_OcorrenciaEvento.Parameters.NumOcorrencia_ocEvt, NumOcorrencia_ocEvt)
        ' The text from CriaDeclaracaoParametros goes in front of the SELECT, so the statement
        ' sent carries its parameter text ahead of the query itself.
        Dim keys As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' At this point cmd is still empty, so keys ends with "WHERE ", and the key condition is
        ' added only in the Return below. That is why cmd is assigned after this line.
        keys = keys & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & cmd
        ' GetWherePrimaryKey comes from the base class and uses the columns returned by
        ' GetPrimaryKeyFields, so adding or removing a key column means changing that array, the
        ' parameters above and the Delete overloads together.
        cmd = MyBase.GetWherePrimaryKey

        Return MyBase.LoadFromSql(keys & cmd, parametros, adCmdText)
    End Function

    ''' <summary>
    ''' Cached column-name object for COM callers. It is created on the first call to ColumnNamesCOM
    ''' and reused afterwards.
    ''' </summary>
    Private _columnNamesCOM As OcorrenciaEventoColumnNames

    ''' <summary>
    ''' Creates the OcorrenciaEventoColumnNames instance only once per entity. COM clients read
    ''' instance properties rather than the constants of ColumnNames, so they need an object.
    ''' </summary>
    Public Function ColumnNamesCOM() As OcorrenciaEventoColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New OcorrenciaEventoColumnNames()
        End If
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' One Field slot per table column. Each property below passes its slot, together with the
    ''' column name, to GetField on every read and write.
    ''' </summary>
    Private Class MyFields
        Public Property CodEmp_ocEvt As Field
        Public Property CodEvento_ocEvt As Field
        Public Property NumOcorrencia_ocEvt As Field
        Public Property CodOcorrencia_ocEvt As Field
        Public Property Descicao_ocEvt As Field
        Public Property TipoOcorrencia_ocEvt As Field
        Public Property Localizacao_ocEvt As Field
        Public Property DtAlteracao_ocEvt As Field
        Public Property UsrAlt_ocEvt As Field
    End Class
    ''' <summary>
    ''' Each entity instance has its own set of slots, so two OcorrenciaEvento objects never share
    ''' Field slots.
    ''' </summary>
    Private fields As New MyFields()

    'CodEmp_ocEvt
    'Código da empresa
    Public Overridable Property CodEmp_ocEvt As System.Int16
        Get
            ' Typed getters and setters use the accessor that matches the SQL type in Parameters:
            ' GetShort for SmallInt, GetLong for BigInt, GetInteger for Integer, GetString for
            ' VarChar, GetByte for TinyInt and GetDateTime for DateTime.
            Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_ocEvt, "CodEmp_ocEvt"))
        End Get
        Set(ByVal value As System.Int16)
            ' Writes to the current recordset row. Callers must have a current row, for example
            ' after a load, AddNew or FindByPrimaryKey.
            MyBase.SetShort(MyBase.GetField(fields.CodEmp_ocEvt, "CodEmp_ocEvt"), value)
        End Set
    End Property
    'CodEvento_ocEvt
    'Código do Evento
    Public Overridable Property CodEvento_ocEvt As System.Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.CodEvento_ocEvt, "CodEvento_ocEvt"))
        End Get
        Set(ByVal value As System.Int64)
            MyBase.SetLong(MyBase.GetField(fields.CodEvento_ocEvt, "CodEvento_ocEvt"), value)
        End Set
    End Property
    'NumOcorrencia_ocEvt
    'Número da ocorrência
    Public Overridable Property NumOcorrencia_ocEvt As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumOcorrencia_ocEvt, "NumOcorrencia_ocEvt"))
        End Get
        Set(ByVal value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumOcorrencia_ocEvt, "NumOcorrencia_ocEvt"), value)
        End Set
    End Property
    'CodOcorrencia_ocEvt
    'Código da Ocorrência
    Public Overridable Property CodOcorrencia_ocEvt As System.String
        Get
            ' The property type is String but the column is VarChar of size 10 in Parameters, so
            ' longer values are limited by that parameter size and not here.
            Return MyBase.GetString(MyBase.GetField(fields.CodOcorrencia_ocEvt, "CodOcorrencia_ocEvt"))
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodOcorrencia_ocEvt, "CodOcorrencia_ocEvt"), value)
        End Set
    End Property
    'Descicao_ocEvt
    'Descrição da Ocorrência
    Public Overridable Property Descicao_ocEvt As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descicao_ocEvt, "Descicao_ocEvt"))
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Descicao_ocEvt, "Descicao_ocEvt"), value)
        End Set
    End Property
    'TipoOcorrencia_ocEvt
    'Tipo da Ocorrência
    Public Overridable Property TipoOcorrencia_ocEvt As System.Byte
        Get
            ' TipoOcorrencia_ocEvt is a Byte because its parameter is TinyInt, so only values 0 to
            ' 255 fit in the property.
            Return MyBase.GetByte(MyBase.GetField(fields.TipoOcorrencia_ocEvt, "TipoOcorrencia_ocEvt"))
        End Get
        Set(ByVal value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoOcorrencia_ocEvt, "TipoOcorrencia_ocEvt"), value)
        End Set
    End Property
    'Localizacao_ocEvt
    'Localização
    Public Overridable Property Localizacao_ocEvt As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Localizacao_ocEvt, "Localizacao_ocEvt"))
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Localizacao_ocEvt, "Localizacao_ocEvt"), value)
        End Set
    End Property
    'DtAlteracao_ocEvt
    Public Overridable Property DtAlteracao_ocEvt As System.DateTime
        Get
            ' DtAlteracao_ocEvt is checked by ValidaDadosNotNull before inserts and updates; this
            ' getter itself returns whatever the row holds.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlteracao_ocEvt, "DtAlteracao_ocEvt"))
        End Get
        Set(ByVal value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtAlteracao_ocEvt, "DtAlteracao_ocEvt"), value)
        End Set
    End Property
    'UsrAlt_ocEvt
    Public Overridable Property UsrAlt_ocEvt As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_ocEvt, "UsrAlt_ocEvt"))
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_ocEvt, "UsrAlt_ocEvt"), value)
        End Set
    End Property


    'CodEmp_ocEvt
    'Código da empresa
    Public Overridable Property s_CodEmp_ocEvt As System.String
        Get
            ' The s_ properties turn a database null into String.Empty on read. For example, a row
            ' with a null CodEmp_ocEvt gives "" here, while the typed CodEmp_ocEvt property reads
            ' through GetShort instead.
            If MyBase.IsColumnNull("CodEmp_ocEvt") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_ocEvt, "CodEmp_ocEvt"))
        End Get
        Set(ByVal value As System.String)
            ' On write, an empty string marks the column null rather than storing a value. For a
            ' string column such as CodOcorrencia_ocEvt, this means "" cannot be saved as an empty
            ' string through the s_ property.
            If String.Empty = value Then
                MyBase.SetColumnNull("CodEmp_ocEvt")
            Else
                ' A non-empty value such as "12" is converted by SetShortAsString and then
                ' assigned through the typed property, so it follows the same write path as a
                ' direct assignment.
                CodEmp_ocEvt = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    'CodEvento_ocEvt
    'Código do Evento
    Public Overridable Property s_CodEvento_ocEvt As System.String
        Get
            If MyBase.IsColumnNull("CodEvento_ocEvt") Then
                Return String.Empty
            End If
            Return MyBase.GetLongAsString(MyBase.GetField(fields.CodEvento_ocEvt, "CodEvento_ocEvt"))
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodEvento_ocEvt")
            Else
                ' The converted Int64 goes through the typed CodEvento_ocEvt setter, which writes
                ' it with SetLong.
                CodEvento_ocEvt = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property
    'NumOcorrencia_ocEvt
    'Número da ocorrência
    Public Overridable Property s_NumOcorrencia_ocEvt As System.String
        Get
            If MyBase.IsColumnNull("NumOcorrencia_ocEvt") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOcorrencia_ocEvt, "NumOcorrencia_ocEvt"))
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumOcorrencia_ocEvt")
            Else
                NumOcorrencia_ocEvt = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    'CodOcorrencia_ocEvt
    'Código da Ocorrência
    Public Overridable Property s_CodOcorrencia_ocEvt As System.String
        Get
            If MyBase.IsColumnNull("CodOcorrencia_ocEvt") Then
                Return String.Empty
            End If
            ' For string columns, both directions pass through GetStringAsString and
            ' SetStringAsString, so string columns follow the same null-and-empty rule as the
            ' numeric ones.
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodOcorrencia_ocEvt, "CodOcorrencia_ocEvt"))
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodOcorrencia_ocEvt")
            Else
                CodOcorrencia_ocEvt = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    'Descicao_ocEvt
    'Descrição da Ocorrência
    Public Overridable Property s_Descicao_ocEvt As System.String
        Get
            If MyBase.IsColumnNull("Descicao_ocEvt") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Descicao_ocEvt, "Descicao_ocEvt"))
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Descicao_ocEvt")
            Else
                Descicao_ocEvt = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    'TipoOcorrencia_ocEvt
    'Tipo da Ocorrência
    Public Overridable Property s_TipoOcorrencia_ocEvt As System.String
        Get
            If MyBase.IsColumnNull("TipoOcorrencia_ocEvt") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoOcorrencia_ocEvt, "TipoOcorrencia_ocEvt"))
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("TipoOcorrencia_ocEvt")
            Else
                ' SetByteAsString converts the text before it reaches the Byte setter, so text
                ' outside the Byte range cannot reach the column through this path.
                TipoOcorrencia_ocEvt = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    'Localizacao_ocEvt
    'Localização
    Public Overridable Property s_Localizacao_ocEvt As System.String
        Get
            If MyBase.IsColumnNull("Localizacao_ocEvt") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Localizacao_ocEvt, "Localizacao_ocEvt"))
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Localizacao_ocEvt")
            Else
                Localizacao_ocEvt = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    'DtAlteracao_ocEvt
    Public Overridable Property s_DtAlteracao_ocEvt As System.String
        Get
            If MyBase.IsColumnNull("DtAlteracao_ocEvt") Then
                Return String.Empty
            End If
            ' The date-to-text and text-to-date conversion is done by the base GetDateTimeAsString
            ' and SetDateTimeAsString, not in this class.
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlteracao_ocEvt, "DtAlteracao_ocEvt"))
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DtAlteracao_ocEvt")
            Else
                DtAlteracao_ocEvt = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    'UsrAlt_ocEvt
    Public Overridable Property s_UsrAlt_ocEvt As System.String
        Get
            If MyBase.IsColumnNull("UsrAlt_ocEvt") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_ocEvt, "UsrAlt_ocEvt"))
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrAlt_ocEvt")
            Else
                UsrAlt_ocEvt = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Filter builder for this entity. It is created on the first read of Where and is bound to
    ''' this instance.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Returns the same WhereClause every time, so columns that a caller adds to the filter build
    ''' up in this entity's Query until WhereClauseReset is called.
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
    ''' Aggregate builder for this entity, created on the first read of Aggregate.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Returns the same AggregateClause every time, so aggregate columns build up in this entity's
    ''' Query until AggregateClauseReset is called.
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
    ''' Cria uma instância de Command com a propriedade CommandText preenchida para inserir dados.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' The base class runs this command when it inserts. Its text uses positional ?
        ' placeholders, so the parameter order in CreateParameters must match the column list
        ' built below.
        Dim cmd As Command = New CommandClass()
        Dim strSQL As New StringBuilder()
        Dim strParameters As New StringBuilder()

        cmd.CommandType = adCmdText
        ' Appends all nine column parameters in CreateParameters order. The column names are then
        ' taken from these parameters, so the names and values cannot drift apart.
        Me.CreateParameters(cmd)

        ' Each parameter name loses its "@" and is wrapped in brackets, for example
        ' "@CodEmp_ocEvt" becomes "[CodEmp_ocEvt],".
        For Each p As Parameter In cmd.Parameters
            strSQL.Append("[")
            strSQL.Append(p.Name.Replace("@", ""))
            strSQL.Append("],")

            ' One placeholder is added per parameter, so with nine parameters the values list is
            ' "?,?,?,?,?,?,?,?,?," before the last comma is cut.
            strParameters.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma of both lists. The result is INSERT
        ' INTO [OcorrenciaEvento] ([CodEmp_ocEvt],...,[UsrAlt_ocEvt]) VALUES (?,...,?) with nine
        ' columns and nine placeholders.
        cmd.CommandText = String.Format("INSERT INTO [{0}] " &
            "({1}) VALUES ({2})  ",
            QuerySource,
            strSQL.ToString(0, strSQL.Length - 1),
            strParameters.ToString(0, strParameters.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Cria uma instância de Command com a propriedade CommandText preenchida para atualizar dados.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' The base class runs this command when it updates. It uses the same nine parameters as
        ' the insert.
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = adCmdText
        CreateParameters(cmd)
        ' GetSQLUpdate in the base class turns the parameter collection into the UPDATE text, so
        ' the columns it touches follow CreateParameters.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Cria uma instância de Command com a propriedade CommandText preenchida para apagar dados.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        ' The base class runs this command when it deletes. Only the three key parameters are
        ' attached, because the DELETE filters on the key alone.
        Dim strSQL As New StringBuilder()
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = adCmdText
        ' The order here, company then event then occurrence number, is the same as in
        ' GetPrimaryKeyFields and LoadByPrimaryKey.
        cmd.Parameters.Append(_OcorrenciaEvento.Parameters.CodEmp_ocEvt)
        cmd.Parameters.Append(_OcorrenciaEvento.Parameters.CodEvento_ocEvt)
        cmd.Parameters.Append(_OcorrenciaEvento.Parameters.NumOcorrencia_ocEvt)

        ' As in LoadByPrimaryKey, the CriaDeclaracaoParametros text is put before the statement,
        ' and the DELETE is then appended to it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The WHERE condition comes from GetWherePrimaryKey, so at most the one row with these key
        ' values is removed.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' Lists every column parameter in one fixed order for both the INSERT and the UPDATE. A new
    ''' column must be added here, in MyFields, in a property pair and in Parameters.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_OcorrenciaEvento.Parameters.CodEmp_ocEvt)
        cmd.Parameters.Append(_OcorrenciaEvento.Parameters.CodEvento_ocEvt)
        cmd.Parameters.Append(_OcorrenciaEvento.Parameters.NumOcorrencia_ocEvt)
        cmd.Parameters.Append(_OcorrenciaEvento.Parameters.CodOcorrencia_ocEvt)
        cmd.Parameters.Append(_OcorrenciaEvento.Parameters.Descicao_ocEvt)
        cmd.Parameters.Append(_OcorrenciaEvento.Parameters.TipoOcorrencia_ocEvt)
        cmd.Parameters.Append(_OcorrenciaEvento.Parameters.Localizacao_ocEvt)
        cmd.Parameters.Append(_OcorrenciaEvento.Parameters.DtAlteracao_ocEvt)
        cmd.Parameters.Append(_OcorrenciaEvento.Parameters.UsrAlt_ocEvt)

    End Sub

    ''' <summary>
    ''' Names the three key columns the base class uses for GetWherePrimaryKey and FindByPrimaryKey.
    ''' These names must match the names in Parameters without the "@".
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodEmp_ocEvt", _
            "CodEvento_ocEvt", _
            "NumOcorrencia_ocEvt"
        }
    End Function

    ''' <summary>
    ''' Positions the cursor by walking forward from the first row, so the cost grows with
    ''' Index. Index 0 or below lands on the first row. Index 3 makes three moves and lands on
    ''' the fourth row. An Index of RowCount or more makes RowCount - 1 moves, to the last
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With no rows loaded, RowCount is 0, so any Index of 0 or more enters this branch, and
        ' the loop below then makes no move after Rewind.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' The loop runs from 0 to RowCount - 2. With RowCount 5 that is four moves from the
            ' first row, which lands on row five; with RowCount 1 there are no moves.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' The loop runs from 0 to Index - 1, which makes Index moves. For example, Index 2
            ' with ten rows moves twice and lands on the third row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Join list for this entity. It is created and registered with Query on the first read of
    ''' Joins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins is called only when the proxy is first created, so the Query keeps a
                ' reference to this same JoinsProxy for the life of the entity.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Single validation entry point for AddNew, Insert and Alter. The Catch only rethrows, so an
    ''' ExceptionValoresInvalidos from ValidaDadosNotNull reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objOcorrenciaEventoInfo As OcorrenciaEventoInfo)
        Try
            ValidaDadosNotNull(objOcorrenciaEventoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodEmp_ocEvt As Short, ByVal CodEvento_ocEvt As Long, ByVal NumOcorrencia_ocEvt As Integer)
    End Sub

    ''' <summary>
    ''' Collects the names of every missing required value into one comma-separated list, so one
    ''' exception reports all of them at once rather than only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objOcorrenciaEventoInfo As OcorrenciaEventoInfo)
        Dim campos As String = ""
        Try
            ' A CodOcorrencia_ocEvt of Nothing counts as missing, but an empty string passes this
            ' check.
            If objOcorrenciaEventoInfo.CodOcorrencia_ocEvt Is Nothing Then
                campos &= "CodOcorrencia_ocEvt,"
            End If
            ' A DtAlteracao_ocEvt equal to the date built from this literal counts as missing,
            ' since a DateTime field cannot hold Nothing.
            If objOcorrenciaEventoInfo.DtAlteracao_ocEvt = CDate("#12:00:00 AM#") Then
                campos &= "DtAlteracao_ocEvt,"
            End If
            If objOcorrenciaEventoInfo.UsrAlt_ocEvt Is Nothing Then
                campos &= "UsrAlt_ocEvt,"
            End If
            ' With CodOcorrencia_ocEvt and UsrAlt_ocEvt both Nothing, the list is
            ' "CodOcorrencia_ocEvt,UsrAlt_ocEvt," and it is passed as the second argument of the
            ' exception, trailing comma included.
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Puts the info values into a recordset row in memory. It reuses the loaded row with the same
    ''' key if one exists, and otherwise appends a new row, so calling it twice with one key does
    ''' not add a second row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objOcorrenciaEventoInfo As OcorrenciaEventoInfo)
        Try
            ' Validation runs before any row is added or moved to, so invalid input leaves the
            ' recordset as it was.
            ValidaDados(objOcorrenciaEventoInfo)
            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey looks for the row with the info's three key values. EOF
                ' afterwards means it found no such row.
                MyBase.FindByPrimaryKey(objOcorrenciaEventoInfo)
                ' When a match is found, no new row is added, and the assignments below overwrite
                ' the values of the found row.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Assignments go through the typed properties, so each value is written to whichever
            ' row is current: the new row or the matched row.
            CodEmp_ocEvt = objOcorrenciaEventoInfo.CodEmp_ocEvt
            CodEvento_ocEvt = objOcorrenciaEventoInfo.CodEvento_ocEvt
            NumOcorrencia_ocEvt = objOcorrenciaEventoInfo.NumOcorrencia_ocEvt
            CodOcorrencia_ocEvt = objOcorrenciaEventoInfo.CodOcorrencia_ocEvt
            ' Descicao_ocEvt and Localizacao_ocEvt may be null in the info object, and a null
            ' there is copied as a null column rather than as a value. The other columns are
            ' copied as they are.
            If objOcorrenciaEventoInfo.IsColumnNull(objOcorrenciaEventoInfo.ColumnNames().Descicao_ocEvt) Then
                MyBase.SetColumnNull(objOcorrenciaEventoInfo.ColumnNames().Descicao_ocEvt)
            Else
                Descicao_ocEvt = objOcorrenciaEventoInfo.Descicao_ocEvt
            End If
            TipoOcorrencia_ocEvt = objOcorrenciaEventoInfo.TipoOcorrencia_ocEvt
            If objOcorrenciaEventoInfo.IsColumnNull(objOcorrenciaEventoInfo.ColumnNames().Localizacao_ocEvt) Then
                MyBase.SetColumnNull(objOcorrenciaEventoInfo.ColumnNames().Localizacao_ocEvt)
            Else
                Localizacao_ocEvt = objOcorrenciaEventoInfo.Localizacao_ocEvt
            End If
            ' DtAlteracao_ocEvt and UsrAlt_ocEvt have already passed ValidaDadosNotNull at this
            ' point, so they always carry a value when copied.
            DtAlteracao_ocEvt = objOcorrenciaEventoInfo.DtAlteracao_ocEvt
            UsrAlt_ocEvt = objOcorrenciaEventoInfo.UsrAlt_ocEvt
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then passes the info to the base Insert. The base Insert is expected to run
    ''' the command from GetInsertCommand.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objOcorrenciaEventoInfo As OcorrenciaEventoInfo)
        Try
            ValidaDados(objOcorrenciaEventoInfo)
            MyBase.Insert(objOcorrenciaEventoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then passes the info to the base Alter. The base Alter is expected to run the
    ''' command from GetUpdateCommand.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objOcorrenciaEventoInfo As OcorrenciaEventoInfo)
        Try
            ValidaDados(objOcorrenciaEventoInfo)
            MyBase.Alter(objOcorrenciaEventoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload for when only the key is known. It fills a new info object with the
    ''' three key values and hands it to the info overload.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodEmp_ocEvt As Short, ByVal CodEvento_ocEvt As Long, ByVal NumOcorrencia_ocEvt As Integer)
        Try
            ValidaDELETE(CodEmp_ocEvt, CodEvento_ocEvt, NumOcorrencia_ocEvt)
            ' Only the key fields are set on this object, since the DELETE command and
            ' FindByPrimaryKey use nothing else.
            Dim objInfo As New OcorrenciaEventoInfo()
            objInfo.CodEmp_ocEvt = CodEmp_ocEvt
            objInfo.CodEvento_ocEvt = CodEvento_ocEvt
            objInfo.NumOcorrencia_ocEvt = NumOcorrencia_ocEvt
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objOcorrenciaEventoInfo As OcorrenciaEventoInfo)
        Dim objOcorrenciaEvento As New OcorrenciaEvento()
        Try
            ValidaDELETE(objOcorrenciaEventoInfo.CodEmp_ocEvt, objOcorrenciaEventoInfo.CodEvento_ocEvt, objOcorrenciaEventoInfo.NumOcorrencia_ocEvt)
            ' Removes the row in the database through the base Delete first. The code below then
            ' brings the loaded recordset into line with it.
            MyBase.Delete(objOcorrenciaEventoInfo)
            ' When no rows are loaded there is no in-memory row to remove, so only the database
            ' delete happens.
            If MyBase.RowCount <> 0 Then
                ' The current position and filter are saved because FindByPrimaryKey moves the
                ' cursor. They are restored afterwards so that the caller's position is kept.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As New OcorrenciaEventoInfo()
                objInfo.CodEmp_ocEvt = objOcorrenciaEventoInfo.CodEmp_ocEvt
                objInfo.CodEvento_ocEvt = objOcorrenciaEventoInfo.CodEvento_ocEvt
                objInfo.NumOcorrencia_ocEvt = objOcorrenciaEventoInfo.NumOcorrencia_ocEvt
                ' A separate info object with only the key values is used for the search.
                MyBase.FindByPrimaryKey(objInfo)
                ' If the row is not in the loaded set, nothing is removed locally; otherwise only
                ' the current row is deleted and its change accepted, so it does not remain as a
                ' pending change.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    CType(Me.DefaultView, RecordsetClass).Delete(adAffectCurrent)
                    Me.AcceptChanges(adAffectCurrent)
                End If
                ' This restore runs only when the save above ran. An exception between the two
                ' leaves the position and filter as FindByPrimaryKey set them.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new OcorrenciaEventoInfo, for example to edit it and pass it
    ''' to Alter.
    ''' </summary>
    Public Function GetInfoData() As OcorrenciaEventoInfo
        Dim objInfo As New OcorrenciaEventoInfo()
        ' EOF or BOF is true when there is no current row. In that case nothing is copied and
        ' a blank info object is returned.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objInfo.CodEmp_ocEvt = CodEmp_ocEvt
            objInfo.CodEvento_ocEvt = CodEvento_ocEvt
            objInfo.NumOcorrencia_ocEvt = NumOcorrencia_ocEvt
            objInfo.CodOcorrencia_ocEvt = CodOcorrencia_ocEvt
            ' Null Descicao_ocEvt and Localizacao_ocEvt columns are skipped, so those fields keep
            ' the default value of a new info object.
            If Not MyBase.IsColumnNull("Descicao_ocEvt") Then
                objInfo.Descicao_ocEvt = Descicao_ocEvt
            End If
            objInfo.TipoOcorrencia_ocEvt = TipoOcorrencia_ocEvt
            If Not MyBase.IsColumnNull("Localizacao_ocEvt") Then
                objInfo.Localizacao_ocEvt = Localizacao_ocEvt
            End If
            objInfo.DtAlteracao_ocEvt = DtAlteracao_ocEvt
            objInfo.UsrAlt_ocEvt = UsrAlt_ocEvt
        End If
        Return objInfo
    End Function

    ''' <summary>
    ''' Single place where each column's parameter name, SQL type and size is defined. Loads,
    ''' commands, Where, Aggregate and Join builders all read from it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        ''' <summary>
        ''' Each read calls CriaADODBAParameter again with the same name, type and size. The numeric
        ''' and date parameters pass 0 as their size.
        ''' </summary>
        Public Shared ReadOnly Property CodEmp_ocEvt As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short CodEmp_ocEvt property and the Short argument of
                ' LoadByPrimaryKey and Delete.
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_ocEvt", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodEvento_ocEvt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEvento_ocEvt", SqlDbType.BigInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumOcorrencia_ocEvt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumOcorrencia_ocEvt", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodOcorrencia_ocEvt As UAUADODB.Parameter
            Get
                ' VarChar sizes here are 10 for CodOcorrencia_ocEvt, 5000 for Descicao_ocEvt, 500
                ' for Localizacao_ocEvt and 8 for UsrAlt_ocEvt.
                Return UAUADODBUtil.CriaADODBAParameter("@CodOcorrencia_ocEvt", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property Descicao_ocEvt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descicao_ocEvt", SqlDbType.VarChar, 5000)
            End Get
        End Property
        Public Shared ReadOnly Property TipoOcorrencia_ocEvt As UAUADODB.Parameter
            Get
                ' TinyInt pairs with the Byte TipoOcorrencia_ocEvt property.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoOcorrencia_ocEvt", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Localizacao_ocEvt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Localizacao_ocEvt", SqlDbType.VarChar, 500)
            End Get
        End Property
        Public Shared ReadOnly Property DtAlteracao_ocEvt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtAlteracao_ocEvt", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_ocEvt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ocEvt", SqlDbType.VarChar, 8)
            End Get
        End Property


    End Class
    ''' <summary>
    ''' Propriedade específica para Visual C++ e Visual FOXPRO
    ''' </summary>
    ''' <remarks></remarks>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class OcorrenciaEventoColumnNames

        ''' <summary>
        ''' Each property returns the same text as the matching constant in ColumnNames, so COM and
        ''' .NET callers use identical column names.
        ''' </summary>
        Public ReadOnly Property CodEmp_ocEvt As System.String
            Get
                Return "CodEmp_ocEvt"
            End Get
        End Property

        Public ReadOnly Property CodEvento_ocEvt As System.String
            Get
                Return "CodEvento_ocEvt"
            End Get
        End Property

        Public ReadOnly Property NumOcorrencia_ocEvt As System.String
            Get
                Return "NumOcorrencia_ocEvt"
            End Get
        End Property

        Public ReadOnly Property CodOcorrencia_ocEvt As System.String
            Get
                Return "CodOcorrencia_ocEvt"
            End Get
        End Property

        Public ReadOnly Property Descicao_ocEvt As System.String
            Get
                Return "Descicao_ocEvt"
            End Get
        End Property

        Public ReadOnly Property TipoOcorrencia_ocEvt As System.String
            Get
                Return "TipoOcorrencia_ocEvt"
            End Get
        End Property

        Public ReadOnly Property Localizacao_ocEvt As System.String
            Get
                Return "Localizacao_ocEvt"
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_ocEvt As System.String
            Get
                Return "DtAlteracao_ocEvt"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ocEvt As System.String
            Get
                Return "UsrAlt_ocEvt"
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Propriedade específica para .NET
    ''' </summary>
    ''' <remarks></remarks>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' These constants are the keys used by the Where, Aggregate and Join builders. They are
        ''' also passed to IsColumnNull and SetColumnNull, so they must equal the database column
        ''' names.
        ''' </summary>
        Public Const CodEmp_ocEvt As System.String = "CodEmp_ocEvt"
        Public Const CodEvento_ocEvt As System.String = "CodEvento_ocEvt"
        Public Const NumOcorrencia_ocEvt As System.String = "NumOcorrencia_ocEvt"
        Public Const CodOcorrencia_ocEvt As System.String = "CodOcorrencia_ocEvt"
        Public Const Descicao_ocEvt As System.String = "Descicao_ocEvt"
        Public Const TipoOcorrencia_ocEvt As System.String = "TipoOcorrencia_ocEvt"
        Public Const Localizacao_ocEvt As System.String = "Localizacao_ocEvt"
        Public Const DtAlteracao_ocEvt As System.String = "DtAlteracao_ocEvt"
        Public Const UsrAlt_ocEvt As System.String = "UsrAlt_ocEvt"
    End Class


#Region "WhereClause"
    ''' <summary>
    ''' Builds equality filters on this table. Each column can be reached in two ways: a cached
    ''' property that adds its parameter once, or TearOff, which adds a new parameter on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause
        ''' <summary>
        ''' Held as a BusinessEntity so the nested tear-off can reach its Query and QuerySource
        ''' through the parent clause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Every property read here creates a WhereParameter with the Equal operand and registers
        ''' it in the entity's Query under QuerySource. Reading the same property twice therefore
        ''' adds two conditions for that column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodEmp_ocEvt() As WhereParameter
                Get
                    ' The parameter is built from ColumnNames and Parameters, so the filter
                    ' carries the column's SQL type and size.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodEmp_ocEvt, Parameters.CodEmp_ocEvt, WhereParameter.Operand.Equal)
                    ' The parameter is registered before it is returned, so a caller only needs to
                    ' set its value; no separate add call is needed.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodEvento_ocEvt() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodEvento_ocEvt, Parameters.CodEvento_ocEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumOcorrencia_ocEvt() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumOcorrencia_ocEvt, Parameters.NumOcorrencia_ocEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodOcorrencia_ocEvt() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodOcorrencia_ocEvt, Parameters.CodOcorrencia_ocEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Descicao_ocEvt() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Descicao_ocEvt, Parameters.Descicao_ocEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TipoOcorrencia_ocEvt() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoOcorrencia_ocEvt, Parameters.TipoOcorrencia_ocEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Localizacao_ocEvt() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Localizacao_ocEvt, Parameters.Localizacao_ocEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DtAlteracao_ocEvt() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DtAlteracao_ocEvt, Parameters.DtAlteracao_ocEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ocEvt() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ocEvt, Parameters.UsrAlt_ocEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Created once per WhereClause and shared by all the cached properties below.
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
        ''' Returns the parameter created on first access, so repeated reads of Where.CodEmp_ocEvt
        ''' refer to one condition instead of adding a new one each time.
        ''' </summary>
        Public ReadOnly Property CodEmp_ocEvt() As WhereParameter
            Get
                If _CodEmp_ocEvt_W Is Nothing Then
                    _CodEmp_ocEvt_W = TearOff.CodEmp_ocEvt
                End If
                Return _CodEmp_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property CodEvento_ocEvt() As WhereParameter
            Get
                If _CodEvento_ocEvt_W Is Nothing Then
                    _CodEvento_ocEvt_W = TearOff.CodEvento_ocEvt
                End If
                Return _CodEvento_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property NumOcorrencia_ocEvt() As WhereParameter
            Get
                If _NumOcorrencia_ocEvt_W Is Nothing Then
                    _NumOcorrencia_ocEvt_W = TearOff.NumOcorrencia_ocEvt
                End If
                Return _NumOcorrencia_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property CodOcorrencia_ocEvt() As WhereParameter
            Get
                If _CodOcorrencia_ocEvt_W Is Nothing Then
                    _CodOcorrencia_ocEvt_W = TearOff.CodOcorrencia_ocEvt
                End If
                Return _CodOcorrencia_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property Descicao_ocEvt() As WhereParameter
            Get
                If _Descicao_ocEvt_W Is Nothing Then
                    _Descicao_ocEvt_W = TearOff.Descicao_ocEvt
                End If
                Return _Descicao_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property TipoOcorrencia_ocEvt() As WhereParameter
            Get
                If _TipoOcorrencia_ocEvt_W Is Nothing Then
                    _TipoOcorrencia_ocEvt_W = TearOff.TipoOcorrencia_ocEvt
                End If
                Return _TipoOcorrencia_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property Localizacao_ocEvt() As WhereParameter
            Get
                If _Localizacao_ocEvt_W Is Nothing Then
                    _Localizacao_ocEvt_W = TearOff.Localizacao_ocEvt
                End If
                Return _Localizacao_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_ocEvt() As WhereParameter
            Get
                If _DtAlteracao_ocEvt_W Is Nothing Then
                    _DtAlteracao_ocEvt_W = TearOff.DtAlteracao_ocEvt
                End If
                Return _DtAlteracao_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ocEvt() As WhereParameter
            Get
                If _UsrAlt_ocEvt_W Is Nothing Then
                    _UsrAlt_ocEvt_W = TearOff.UsrAlt_ocEvt
                End If
                Return _UsrAlt_ocEvt_W
            End Get
        End Property

        Private _CodEmp_ocEvt_W As WhereParameter = Nothing
        Private _CodEvento_ocEvt_W As WhereParameter = Nothing
        Private _NumOcorrencia_ocEvt_W As WhereParameter = Nothing
        Private _CodOcorrencia_ocEvt_W As WhereParameter = Nothing
        Private _Descicao_ocEvt_W As WhereParameter = Nothing
        Private _TipoOcorrencia_ocEvt_W As WhereParameter = Nothing
        Private _Localizacao_ocEvt_W As WhereParameter = Nothing
        Private _DtAlteracao_ocEvt_W As WhereParameter = Nothing
        Private _UsrAlt_ocEvt_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the cached parameters and the Query's where list. Without clearing the
        ''' cache, the next read would return a parameter that is no longer in the Query, and its
        ''' value would be ignored.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodEmp_ocEvt_W = Nothing
            _CodEvento_ocEvt_W = Nothing
            _NumOcorrencia_ocEvt_W = Nothing
            _CodOcorrencia_ocEvt_W = Nothing
            _Descicao_ocEvt_W = Nothing
            _TipoOcorrencia_ocEvt_W = Nothing
            _Localizacao_ocEvt_W = Nothing
            _DtAlteracao_ocEvt_W = Nothing
            _UsrAlt_ocEvt_W = Nothing
            ' Flushing removes every where parameter from the Query, including any added through
            ' TearOff directly.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class


#End Region

#Region "Aggregate"

    ''' <summary>
    ''' Works like WhereClause but for aggregate columns. Parameters are added to the Query without
    ''' a table name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Each read adds a new AggregateParameter for its column to the entity's Query, so reading
        ''' the same property twice adds that column twice.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property CodEmp_ocEvt() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_ocEvt, Parameters.CodEmp_ocEvt)
                    ' Unlike the where builder, AddAggregateParameter is given no QuerySource,
                    ' only the parameter.
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodEvento_ocEvt() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodEvento_ocEvt, Parameters.CodEvento_ocEvt)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumOcorrencia_ocEvt() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumOcorrencia_ocEvt, Parameters.NumOcorrencia_ocEvt)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodOcorrencia_ocEvt() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodOcorrencia_ocEvt, Parameters.CodOcorrencia_ocEvt)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Descicao_ocEvt() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Descicao_ocEvt, Parameters.Descicao_ocEvt)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TipoOcorrencia_ocEvt() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoOcorrencia_ocEvt, Parameters.TipoOcorrencia_ocEvt)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Localizacao_ocEvt() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Localizacao_ocEvt, Parameters.Localizacao_ocEvt)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DtAlteracao_ocEvt() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DtAlteracao_ocEvt, Parameters.DtAlteracao_ocEvt)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ocEvt() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ocEvt, Parameters.UsrAlt_ocEvt)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Created once per AggregateClause and used by every cached property.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Caches the first AggregateParameter for the column, so later reads return the same
        ''' parameter and do not add another one to the Query.
        ''' </summary>
        Public ReadOnly Property CodEmp_ocEvt() As AggregateParameter
            Get
                If _CodEmp_ocEvt_W Is Nothing Then
                    _CodEmp_ocEvt_W = TearOff.CodEmp_ocEvt
                End If
                Return _CodEmp_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property CodEvento_ocEvt() As AggregateParameter
            Get
                If _CodEvento_ocEvt_W Is Nothing Then
                    _CodEvento_ocEvt_W = TearOff.CodEvento_ocEvt
                End If
                Return _CodEvento_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property NumOcorrencia_ocEvt() As AggregateParameter
            Get
                If _NumOcorrencia_ocEvt_W Is Nothing Then
                    _NumOcorrencia_ocEvt_W = TearOff.NumOcorrencia_ocEvt
                End If
                Return _NumOcorrencia_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property CodOcorrencia_ocEvt() As AggregateParameter
            Get
                If _CodOcorrencia_ocEvt_W Is Nothing Then
                    _CodOcorrencia_ocEvt_W = TearOff.CodOcorrencia_ocEvt
                End If
                Return _CodOcorrencia_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property Descicao_ocEvt() As AggregateParameter
            Get
                If _Descicao_ocEvt_W Is Nothing Then
                    _Descicao_ocEvt_W = TearOff.Descicao_ocEvt
                End If
                Return _Descicao_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property TipoOcorrencia_ocEvt() As AggregateParameter
            Get
                If _TipoOcorrencia_ocEvt_W Is Nothing Then
                    _TipoOcorrencia_ocEvt_W = TearOff.TipoOcorrencia_ocEvt
                End If
                Return _TipoOcorrencia_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property Localizacao_ocEvt() As AggregateParameter
            Get
                If _Localizacao_ocEvt_W Is Nothing Then
                    _Localizacao_ocEvt_W = TearOff.Localizacao_ocEvt
                End If
                Return _Localizacao_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_ocEvt() As AggregateParameter
            Get
                If _DtAlteracao_ocEvt_W Is Nothing Then
                    _DtAlteracao_ocEvt_W = TearOff.DtAlteracao_ocEvt
                End If
                Return _DtAlteracao_ocEvt_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ocEvt() As AggregateParameter
            Get
                If _UsrAlt_ocEvt_W Is Nothing Then
                    _UsrAlt_ocEvt_W = TearOff.UsrAlt_ocEvt
                End If
                Return _UsrAlt_ocEvt_W
            End Get
        End Property

        Private _CodEmp_ocEvt_W As AggregateParameter = Nothing
        Private _CodEvento_ocEvt_W As AggregateParameter = Nothing
        Private _NumOcorrencia_ocEvt_W As AggregateParameter = Nothing
        Private _CodOcorrencia_ocEvt_W As AggregateParameter = Nothing
        Private _Descicao_ocEvt_W As AggregateParameter = Nothing
        Private _TipoOcorrencia_ocEvt_W As AggregateParameter = Nothing
        Private _Localizacao_ocEvt_W As AggregateParameter = Nothing
        Private _DtAlteracao_ocEvt_W As AggregateParameter = Nothing
        Private _UsrAlt_ocEvt_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the Query. Both steps are
        ''' needed so that a cached entry never points at a flushed parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _CodEmp_ocEvt_W = Nothing
            _CodEvento_ocEvt_W = Nothing
            _NumOcorrencia_ocEvt_W = Nothing
            _CodOcorrencia_ocEvt_W = Nothing
            _Descicao_ocEvt_W = Nothing
            _TipoOcorrencia_ocEvt_W = Nothing
            _Localizacao_ocEvt_W = Nothing
            _DtAlteracao_ocEvt_W = Nothing
            _UsrAlt_ocEvt_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class


#End Region

#Region "Join - Cláusula"

    ''' <summary>
    ''' Cria uma cláusula Join, onde podemos especificar os parâmetros da tabela dinâmica.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Wraps a JoinParameter held by the JoinsProxy list. JoinsProxy.Item creates a new
        ''' JoinClause on every lookup, so the conditions themselves live in the JoinParameter, not
        ''' in this wrapper.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Adds a column from the joined table to the result of the query.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' Clears the JoinParameter's condition dictionary and the cached condition fields
        ''' together, so a cached field never returns a condition that has been removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _CodEmp_ocEvt_J = Nothing
            _CodEvento_ocEvt_J = Nothing
            _NumOcorrencia_ocEvt_J = Nothing
            _CodOcorrencia_ocEvt_J = Nothing
            _Descicao_ocEvt_J = Nothing
            _TipoOcorrencia_ocEvt_J = Nothing
            _Localizacao_ocEvt_J = Nothing
            _DtAlteracao_ocEvt_J = Nothing
            _UsrAlt_ocEvt_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition stored under the computed key, creating and registering it the
        ''' first time. If the key already exists, the existing condition is returned and the
        ''' Operand argument is not applied.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
                                            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim condition As JoinCondition
            Dim key As String = ""
            ' With no source clause, the key is the bare column name, for example "CodEmp_ocEvt".
            ' That is the same key the TearOff properties use, so both paths reach the same
            ' dictionary entry.
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the key is qualified by that clause's alias. For alias "E"
                ' and parameter "@CodEmp_ocEvt" the key is "[E].[CodEmp_ocEvt]".
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                condition = Me._joinparameter.JoinConditions(key)
            Else
                ' Conditions created here pass Nothing as their last argument, while the TearOff
                ' properties pass "OcorrenciaEvento".
                condition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        ''' <summary>
        ''' The first read takes the condition from TearOff and keeps it in this wrapper. A new
        ''' wrapper from JoinsProxy.Item still finds that condition through the shared dictionary.
        ''' </summary>
        Public ReadOnly Property CodEmp_ocEvt() As JoinCondition
            Get
                If _CodEmp_ocEvt_J Is Nothing Then
                    _CodEmp_ocEvt_J = TearOff.CodEmp_ocEvt
                End If
                Return _CodEmp_ocEvt_J
            End Get
        End Property

        Public ReadOnly Property CodEvento_ocEvt() As JoinCondition
            Get
                If _CodEvento_ocEvt_J Is Nothing Then
                    _CodEvento_ocEvt_J = TearOff.CodEvento_ocEvt
                End If
                Return _CodEvento_ocEvt_J
            End Get
        End Property

        Public ReadOnly Property NumOcorrencia_ocEvt() As JoinCondition
            Get
                If _NumOcorrencia_ocEvt_J Is Nothing Then
                    _NumOcorrencia_ocEvt_J = TearOff.NumOcorrencia_ocEvt
                End If
                Return _NumOcorrencia_ocEvt_J
            End Get
        End Property

        Public ReadOnly Property CodOcorrencia_ocEvt() As JoinCondition
            Get
                If _CodOcorrencia_ocEvt_J Is Nothing Then
                    _CodOcorrencia_ocEvt_J = TearOff.CodOcorrencia_ocEvt
                End If
                Return _CodOcorrencia_ocEvt_J
            End Get
        End Property

        Public ReadOnly Property Descicao_ocEvt() As JoinCondition
            Get
                If _Descicao_ocEvt_J Is Nothing Then
                    _Descicao_ocEvt_J = TearOff.Descicao_ocEvt
                End If
                Return _Descicao_ocEvt_J
            End Get
        End Property

        Public ReadOnly Property TipoOcorrencia_ocEvt() As JoinCondition
            Get
                If _TipoOcorrencia_ocEvt_J Is Nothing Then
                    _TipoOcorrencia_ocEvt_J = TearOff.TipoOcorrencia_ocEvt
                End If
                Return _TipoOcorrencia_ocEvt_J
            End Get
        End Property

        Public ReadOnly Property Localizacao_ocEvt() As JoinCondition
            Get
                If _Localizacao_ocEvt_J Is Nothing Then
                    _Localizacao_ocEvt_J = TearOff.Localizacao_ocEvt
                End If
                Return _Localizacao_ocEvt_J
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_ocEvt() As JoinCondition
            Get
                If _DtAlteracao_ocEvt_J Is Nothing Then
                    _DtAlteracao_ocEvt_J = TearOff.DtAlteracao_ocEvt
                End If
                Return _DtAlteracao_ocEvt_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ocEvt() As JoinCondition
            Get
                If _UsrAlt_ocEvt_J Is Nothing Then
                    _UsrAlt_ocEvt_J = TearOff.UsrAlt_ocEvt
                End If
                Return _UsrAlt_ocEvt_J
            End Get
        End Property

        ''' <summary>
        ''' Looks up, or creates, one equality condition per column in the JoinParameter's
        ''' dictionary, keyed by the bare column name.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property CodEmp_ocEvt() As JoinCondition
                Get
                    ' get from dictionary, if null return a default condition 
                    Dim condition As JoinCondition

                    ' The dictionary lookup prevents duplicates: reading this property many times
                    ' leaves a single CodEmp_ocEvt condition in the join.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_ocEvt) Then
                        condition = Me._clause.JoinConditions(ColumnNames.CodEmp_ocEvt)
                    Else
                        ' The default condition uses the Equal operand, the column's parameter and
                        ' "OcorrenciaEvento" as its last argument. It is registered before it is
                        ' returned.
                        condition = New JoinCondition(ColumnNames.CodEmp_ocEvt, Parameters.CodEmp_ocEvt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEvento")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodEvento_ocEvt() As JoinCondition
                Get
                    ' get from dictionary, if null return a default condition 
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEvento_ocEvt) Then
                        condition = Me._clause.JoinConditions(ColumnNames.CodEvento_ocEvt)
                    Else
                        condition = New JoinCondition(ColumnNames.CodEvento_ocEvt, Parameters.CodEvento_ocEvt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEvento")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumOcorrencia_ocEvt() As JoinCondition
                Get
                    ' get from dictionary, if null return a default condition 
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumOcorrencia_ocEvt) Then
                        condition = Me._clause.JoinConditions(ColumnNames.NumOcorrencia_ocEvt)
                    Else
                        condition = New JoinCondition(ColumnNames.NumOcorrencia_ocEvt, Parameters.NumOcorrencia_ocEvt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEvento")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodOcorrencia_ocEvt() As JoinCondition
                Get
                    ' get from dictionary, if null return a default condition 
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodOcorrencia_ocEvt) Then
                        condition = Me._clause.JoinConditions(ColumnNames.CodOcorrencia_ocEvt)
                    Else
                        condition = New JoinCondition(ColumnNames.CodOcorrencia_ocEvt, Parameters.CodOcorrencia_ocEvt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEvento")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Descicao_ocEvt() As JoinCondition
                Get
                    ' get from dictionary, if null return a default condition 
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descicao_ocEvt) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Descicao_ocEvt)
                    Else
                        condition = New JoinCondition(ColumnNames.Descicao_ocEvt, Parameters.Descicao_ocEvt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEvento")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property TipoOcorrencia_ocEvt() As JoinCondition
                Get
                    ' get from dictionary, if null return a default condition 
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoOcorrencia_ocEvt) Then
                        condition = Me._clause.JoinConditions(ColumnNames.TipoOcorrencia_ocEvt)
                    Else
                        condition = New JoinCondition(ColumnNames.TipoOcorrencia_ocEvt, Parameters.TipoOcorrencia_ocEvt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEvento")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Localizacao_ocEvt() As JoinCondition
                Get
                    ' get from dictionary, if null return a default condition 
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Localizacao_ocEvt) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Localizacao_ocEvt)
                    Else
                        condition = New JoinCondition(ColumnNames.Localizacao_ocEvt, Parameters.Localizacao_ocEvt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEvento")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DtAlteracao_ocEvt() As JoinCondition
                Get
                    ' get from dictionary, if null return a default condition 
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtAlteracao_ocEvt) Then
                        condition = Me._clause.JoinConditions(ColumnNames.DtAlteracao_ocEvt)
                    Else
                        condition = New JoinCondition(ColumnNames.DtAlteracao_ocEvt, Parameters.DtAlteracao_ocEvt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEvento")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ocEvt() As JoinCondition
                Get
                    ' get from dictionary, if null return a default condition 
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_ocEvt) Then
                        condition = Me._clause.JoinConditions(ColumnNames.UsrAlt_ocEvt)
                    Else
                        condition = New JoinCondition(ColumnNames.UsrAlt_ocEvt, Parameters.UsrAlt_ocEvt, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEvento")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Created once per JoinClause over that clause's JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        Private _CodEmp_ocEvt_J As JoinCondition = Nothing
        Private _CodEvento_ocEvt_J As JoinCondition = Nothing
        Private _NumOcorrencia_ocEvt_J As JoinCondition = Nothing
        Private _CodOcorrencia_ocEvt_J As JoinCondition = Nothing
        Private _Descicao_ocEvt_J As JoinCondition = Nothing
        Private _TipoOcorrencia_ocEvt_J As JoinCondition = Nothing
        Private _Localizacao_ocEvt_J As JoinCondition = Nothing
        Private _DtAlteracao_ocEvt_J As JoinCondition = Nothing
        Private _UsrAlt_ocEvt_J As JoinCondition = Nothing
        ''' <summary>
        ''' The JoinParameter this clause works on. It is owned by the JoinsProxy list, and
        ''' ClearJoinConditions, AddJoinCondition and AddResultColumn all change it in place.
        ''' </summary>
        Private _joinparameter As JoinParameter

    End Class

    ''' <summary>
    ''' Permite usar a OcorrenciaEvento apontando para outra tabela.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy : Inherits ListJoinsParameter

#Region "Join de Indice"

        ''' <summary>
        ''' Looks up a join by its alias. An unknown alias gives Nothing, so callers must check the
        ''' result before using it.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every lookup, so its cached condition fields
                    ' start empty each time, while the conditions in the JoinParameter persist.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property

#End Region

    End Class

#End Region

End Class
