' Maps the table named by QuerySource, ItensCotaNet_temp, onto a row-set entity built on
' SqlClientEntity. Rows come in through LoadAll, LoadByPrimaryKey or the base query. The ten
' columns are then read and written on the current row through typed properties and their s_
' string twins. Changes go back through ADO commands built from the nested Parameters factories,
' and the validated AddNew, Insert, Alter and Delete overloads take ItensCotaNet_tempInfo objects.
' Where, Aggregate and Joins are created on first use, held for the life of the entity, and add
' conditions to the base Query until they are reset.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' MustInherit, so only a derived class is instantiated. The nested ColumnNames constants,
''' Parameters factories and MyFields slots must stay in step column by column. The typed
''' properties, the insert and update parameter list, the Info copy in AddNew and GetInfoData, and
''' the Where, Aggregate and Join tear-offs all enumerate the same ten columns, so adding or
''' renaming a column means touching every one of those lists.
''' </summary>
Public MustInherit Class _ItensCotaNet_temp
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is the single source of the table name for LoadAll, LoadByPrimaryKey, the insert
    ''' and delete commands and every Where registration. Changing it here retargets all of them
    ''' together. The join tear-offs are the exception: they name the table with their own literal.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ItensCotaNet_temp"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew. The Overloads AddNew taking an Info object further down is
    ''' the path that validates and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes Nothing as the parameter dictionary because the statement has no placeholders. The
    ''' text selects every row and column with no WHERE, and the Boolean comes straight from
    ''' LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Arguments arrive in alphabetical order, the same order GetPrimaryKeyFields returns. The SQL
    ''' is the declaration text from CriaDeclaracaoParametros, then "SELECT * FROM [table] WHERE ",
    ''' then the key condition from GetWherePrimaryKey, run as adCmdText with the five key values.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodIns_cotn As System.String, ByVal Empresa_cotn As System.Int16, ByVal ItemPed_cotn As System.Int16, ByVal Obra_cotn As System.String, ByVal Pedido_cotn As System.Int32) As Boolean

        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim sqlWhere As String = ""

        ' ListDictionary keeps insertion order, so the helper and LoadFromSql see Empresa, Obra,
        ' CodIns, Pedido, ItemPed, not the argument order. GetDeleteCommand appends its key
        ' parameters in the same order, so both key lookups keep the same parameter order.
        parameters.Add(_ItensCotaNet_temp.Parameters.Empresa_cotn, Empresa_cotn)
        parameters.Add(_ItensCotaNet_temp.Parameters.Obra_cotn, Obra_cotn)
        parameters.Add(_ItensCotaNet_temp.Parameters.CodIns_cotn, CodIns_cotn)
        parameters.Add(_ItensCotaNet_temp.Parameters.Pedido_cotn, Pedido_cotn)
        parameters.Add(_ItensCotaNet_temp.Parameters.ItemPed_cotn, ItemPed_cotn)

        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        sql = (sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE ") + sqlWhere
        ' When the SELECT text was built just above, sqlWhere was still empty, so that text ends
        ' in a bare "WHERE ". The key condition is only attached by the concatenation in the
        ' return, so that concatenation has to stay.
        sqlWhere = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & sqlWhere, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Created on first call and then reused, so every caller of this entity gets the same
    ''' column-name object.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensCotaNet_tempColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New ItensCotaNet_tempColumnNames()
        End If
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its own slot together with the
    ''' matching ColumnNames constant to GetField, so a slot paired with the wrong name would read
    ''' or write the wrong column.
    ''' </summary>
    Private fields As _ItensCotaNet_temp.MyFields = New _ItensCotaNet_temp.MyFields

    ''' <summary>
    ''' Each typed property goes through GetField for its column and the accessor that matches its
    ''' .NET type. Int16 is paired with SqlDbType.SmallInt, Int32 with Int, Byte with TinyInt,
    ''' DateTime with DateTime and String with VarChar in the Parameters class. Changing a property
    ''' type without changing its parameter type breaks that pairing.
    ''' </summary>
    Public Overridable Property Empresa_cotn As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cotn, _ItensCotaNet_temp.ColumnNames.Empresa_cotn))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.Empresa_cotn, _ItensCotaNet_temp.ColumnNames.Empresa_cotn), Value)
        End Set
    End Property

    Public Overridable Property Obra_cotn As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_cotn, _ItensCotaNet_temp.ColumnNames.Obra_cotn))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Obra_cotn, _ItensCotaNet_temp.ColumnNames.Obra_cotn), Value)
        End Set
    End Property

    Public Overridable Property NumCot_cotn As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_cotn, _ItensCotaNet_temp.ColumnNames.NumCot_cotn))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumCot_cotn, _ItensCotaNet_temp.ColumnNames.NumCot_cotn), Value)
        End Set
    End Property

    Public Overridable Property CodIns_cotn As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodIns_cotn, _ItensCotaNet_temp.ColumnNames.CodIns_cotn))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.CodIns_cotn, _ItensCotaNet_temp.ColumnNames.CodIns_cotn), Value)
        End Set
    End Property

    ''' <summary>
    ''' DtGer_cotn is the only date column. It goes through GetDateTime and SetDateTime here and
    ''' through a SqlDbType.DateTime parameter on insert and update.
    ''' </summary>
    Public Overridable Property DtGer_cotn As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtGer_cotn, _ItensCotaNet_temp.ColumnNames.DtGer_cotn))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DtGer_cotn, _ItensCotaNet_temp.ColumnNames.DtGer_cotn), Value)
        End Set
    End Property

    Public Overridable Property Item_cotn As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_cotn, _ItensCotaNet_temp.ColumnNames.Item_cotn))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Item_cotn, _ItensCotaNet_temp.ColumnNames.Item_cotn), Value)
        End Set
    End Property

    Public Overridable Property Pedido_cotn As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Pedido_cotn, _ItensCotaNet_temp.ColumnNames.Pedido_cotn))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Pedido_cotn, _ItensCotaNet_temp.ColumnNames.Pedido_cotn), Value)
        End Set
    End Property

    ''' <summary>
    ''' Estoque_cotn is a Byte, so values outside 0 to 255 cannot be assigned. It maps to a TinyInt
    ''' parameter.
    ''' </summary>
    Public Overridable Property Estoque_cotn As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Estoque_cotn, _ItensCotaNet_temp.ColumnNames.Estoque_cotn))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.Estoque_cotn, _ItensCotaNet_temp.ColumnNames.Estoque_cotn), Value)
        End Set
    End Property

    Public Overridable Property Obs_cotn As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obs_cotn, _ItensCotaNet_temp.ColumnNames.Obs_cotn))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Obs_cotn, _ItensCotaNet_temp.ColumnNames.Obs_cotn), Value)
        End Set
    End Property

    Public Overridable Property ItemPed_cotn As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.ItemPed_cotn, _ItensCotaNet_temp.ColumnNames.ItemPed_cotn))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.ItemPed_cotn, _ItensCotaNet_temp.ColumnNames.ItemPed_cotn), Value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties give text access to nullable columns. Reading returns "" when IsColumnNull
    ''' is true and otherwise the formatted value. Writing "" calls SetColumnNull; any other text is
    ''' converted by the matching Set…AsString helper and stored through the typed property. Because
    ''' VB string "=" treats Nothing as "", assigning Nothing also nulls the column. Example:
    ''' s_Empresa_cotn = "" makes the column null and a later read gives "".
    ''' </summary>
    Public Overridable Property s_Empresa_cotn As String
        Get
            If MyBase.IsColumnNull(_ItensCotaNet_temp.ColumnNames.Empresa_cotn) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cotn, _ItensCotaNet_temp.ColumnNames.Empresa_cotn))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(_ItensCotaNet_temp.ColumnNames.Empresa_cotn)
            Else
                Empresa_cotn = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns this pair cannot tell null from empty text. A null column reads back as "",
    ''' and writing "" stores null, not an empty string.
    ''' </summary>
    Public Overridable Property s_Obra_cotn As String
        Get
            If MyBase.IsColumnNull(_ItensCotaNet_temp.ColumnNames.Obra_cotn) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_cotn, _ItensCotaNet_temp.ColumnNames.Obra_cotn))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(_ItensCotaNet_temp.ColumnNames.Obra_cotn)
            Else
                Obra_cotn = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is converted by SetIntegerAsString before it reaches NumCot_cotn. Whatever
    ''' that helper does with text that is not a number happens before any column is touched.
    ''' </summary>
    Public Overridable Property s_NumCot_cotn As String
        Get
            If MyBase.IsColumnNull(_ItensCotaNet_temp.ColumnNames.NumCot_cotn) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_cotn, _ItensCotaNet_temp.ColumnNames.NumCot_cotn))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(_ItensCotaNet_temp.ColumnNames.NumCot_cotn)
            Else
                NumCot_cotn = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodIns_cotn As String
        Get
            If MyBase.IsColumnNull(_ItensCotaNet_temp.ColumnNames.CodIns_cotn) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_cotn, _ItensCotaNet_temp.ColumnNames.CodIns_cotn))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(_ItensCotaNet_temp.ColumnNames.CodIns_cotn)
            Else
                CodIns_cotn = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text goes through SetDateTimeAsString and is read back through GetDateTimeAsString. An
    ''' empty string nulls DtGer_cotn instead of storing a default date.
    ''' </summary>
    Public Overridable Property s_DtGer_cotn As String
        Get
            If MyBase.IsColumnNull(_ItensCotaNet_temp.ColumnNames.DtGer_cotn) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtGer_cotn, _ItensCotaNet_temp.ColumnNames.DtGer_cotn))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(_ItensCotaNet_temp.ColumnNames.DtGer_cotn)
            Else
                DtGer_cotn = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_cotn As String
        Get
            If MyBase.IsColumnNull(_ItensCotaNet_temp.ColumnNames.Item_cotn) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_cotn, _ItensCotaNet_temp.ColumnNames.Item_cotn))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(_ItensCotaNet_temp.ColumnNames.Item_cotn)
            Else
                Item_cotn = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Pedido_cotn As String
        Get
            If MyBase.IsColumnNull(_ItensCotaNet_temp.ColumnNames.Pedido_cotn) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Pedido_cotn, _ItensCotaNet_temp.ColumnNames.Pedido_cotn))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(_ItensCotaNet_temp.ColumnNames.Pedido_cotn)
            Else
                Pedido_cotn = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text is converted by SetByteAsString before assignment to the Byte property, so the
    ''' converted value must fit 0 to 255.
    ''' </summary>
    Public Overridable Property s_Estoque_cotn As String
        Get
            If MyBase.IsColumnNull(_ItensCotaNet_temp.ColumnNames.Estoque_cotn) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Estoque_cotn, _ItensCotaNet_temp.ColumnNames.Estoque_cotn))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(_ItensCotaNet_temp.ColumnNames.Estoque_cotn)
            Else
                Estoque_cotn = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obs_cotn As String
        Get
            If MyBase.IsColumnNull(_ItensCotaNet_temp.ColumnNames.Obs_cotn) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_cotn, _ItensCotaNet_temp.ColumnNames.Obs_cotn))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(_ItensCotaNet_temp.ColumnNames.Obs_cotn)
            Else
                Obs_cotn = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ItemPed_cotn As String
        Get
            If MyBase.IsColumnNull(_ItensCotaNet_temp.ColumnNames.ItemPed_cotn) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.ItemPed_cotn, _ItensCotaNet_temp.ColumnNames.ItemPed_cotn))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(_ItensCotaNet_temp.ColumnNames.ItemPed_cotn)
            Else
                ItemPed_cotn = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' The clause is created once per entity and bound to Me. Where parameters it registers stay on
    ''' the base Query across loads until WhereClause.WhereClauseReset flushes them.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lazy, single-instance pattern as Where. Aggregate parameters stay registered on the
    ''' Query until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT. CreateParameters fills the command, then each parameter name
    ''' minus "@" becomes a bracketed column and each parameter adds one "?" placeholder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim sqlFields As StringBuilder = New StringBuilder()
        Dim sqlValues As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        ' Both lists are built in one pass over the same collection, so the k-th column lines up
        ' with the k-th "?". ADO binds "?" by position, so this pairing is what puts each value in
        ' its own column.
        For Each p As Parameter In cmd.Parameters
            sqlFields.Append("[")
            sqlFields.Append(p.Name.Replace("@", ""))
            sqlFields.Append("],")
            sqlValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. With the ten parameters
        ' from CreateParameters the text reads INSERT INTO [ItensCotaNet_temp]
        ' ([Empresa_cotn],…,[ItemPed_cotn]) VALUES (?,?,?,?,?,?,?,?,?,?). An empty list would give
        ' a length of -1 and throw, so CreateParameters must add at least one parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                          Me.QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), _
                          sqlValues.ToString(0, sqlValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same ten parameters, in the same order as the insert. GetSQLUpdate turns that
    ''' collection into the update text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the five key parameters are appended, in the order Empresa, Obra, CodIns, Pedido,
    ''' ItemPed, which is the order LoadByPrimaryKey uses. The statement deletes by key alone, and
    ''' the condition comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sql As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_ItensCotaNet_temp.Parameters.Empresa_cotn)
        cmd.Parameters.Append(_ItensCotaNet_temp.Parameters.Obra_cotn)
        cmd.Parameters.Append(_ItensCotaNet_temp.Parameters.CodIns_cotn)
        cmd.Parameters.Append(_ItensCotaNet_temp.Parameters.Pedido_cotn)
        cmd.Parameters.Append(_ItensCotaNet_temp.Parameters.ItemPed_cotn)

        ' CommandText is first set to the declaration text the helper builds from the appended
        ' parameters, and the DELETE is then added with +=. The declaration therefore comes before
        ' the statement, so the parameters must be appended before this call.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the column order shared by the insert column list and the parameter collection handed
    ''' to GetSQLUpdate. Each Append reads a Parameters property, which calls CriaADODBAParameter
    ''' again, so every command gets its parameter objects from a fresh helper call.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)
        cmd.Parameters.Append(_ItensCotaNet_temp.Parameters.Empresa_cotn)
        cmd.Parameters.Append(_ItensCotaNet_temp.Parameters.Obra_cotn)
        cmd.Parameters.Append(_ItensCotaNet_temp.Parameters.NumCot_cotn)
        cmd.Parameters.Append(_ItensCotaNet_temp.Parameters.CodIns_cotn)
        cmd.Parameters.Append(_ItensCotaNet_temp.Parameters.DtGer_cotn)
        cmd.Parameters.Append(_ItensCotaNet_temp.Parameters.Item_cotn)
        cmd.Parameters.Append(_ItensCotaNet_temp.Parameters.Pedido_cotn)
        cmd.Parameters.Append(_ItensCotaNet_temp.Parameters.Estoque_cotn)
        cmd.Parameters.Append(_ItensCotaNet_temp.Parameters.Obs_cotn)
        cmd.Parameters.Append(_ItensCotaNet_temp.Parameters.ItemPed_cotn)
    End Sub

    ''' <summary>
    ''' Returns the five key columns in alphabetical order. These same five appear in the
    ''' LoadByPrimaryKey and Delete signatures, the delete command and the key-only Info built in
    ''' the Delete overloads. A key change has to be carried to all of them.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodIns_cotn", "Empresa_cotn", "ItemPed_cotn", "Obra_cotn", "Pedido_cotn"}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based position by rewinding and stepping forward. With 5
    ''' rows, Index 3 makes three MoveNext calls and lands on the fourth row. Index 0 or any
    ''' negative value stays on the first row. Index 5 or more makes four calls, to the last
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= MyBase.RowCount Then
            Me.Rewind()

            ' Steps RowCount - 1 times from the first row, so the cursor ends on the last
            ' row.
            For i As Integer = 0 To (MyBase.RowCount() - 2)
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

    ''' <summary>
    ''' The proxy is passed to Query.SetJoins only when it is first created. The query and later
    ''' callers then share one object, and joins added through it reach the query without being
    ''' registered again.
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

    ''' <summary>
    ''' These three builders stay Nothing until their property is first read. After that they live
    ''' as long as the entity, and there is no setter to replace them.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Backs ColumnNamesCOM. It is created on the first call to that method.
    ''' </summary>
    Private _columnNamesCOM As ItensCotaNet_tempColumnNames

    ''' <summary>
    ''' Currently runs only the not-null check. Any exception, including the one listing bad
    ''' columns, is rethrown unchanged, so AddNew, Insert and Alter stop before touching a row or
    ''' the database.
    ''' </summary>
    Private Sub ValidaDados(objItensCotaNet_tempInfo As ItensCotaNet_tempInfo)
        Try
            ' #######################################################################
            ' # Validações do Tipo Not Null
            ' #######################################################################
            ValidaDadosNotNull(objItensCotaNet_tempInfo)


        Catch Ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this with the key values before any row is removed, so a check
    ''' that throws here blocks the delete in the database and in memory. A delete by key passes
    ''' through it twice.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal CodIns_cotn As System.String, ByVal Empresa_cotn As System.Int16, ByVal ItemPed_cotn As System.Int16, ByVal Obra_cotn As System.String, ByVal Pedido_cotn As System.Int32)
        '####################################################################################################################################################################
        '#  Validações Colocadas Aqui Serão Colocadas Automaticamente Antes do Delete
        '###################################################################################################################################################################

    End Sub

    ''' <summary>
    ''' Gathers every failing column before throwing, so one exception names all of them. Names are
    ''' joined with "," and keep a trailing comma. Example: Obra_cotn and Obs_cotn left as Nothing
    ''' give "Obra_cotn,Obs_cotn,". Numeric columns are value types and are not checked; the checks
    ''' cover Obra_cotn, CodIns_cotn, DtGer_cotn, Item_cotn and Obs_cotn.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensCotaNet_tempInfo As ItensCotaNet_tempInfo)
        'Verifica as colunas  NOT NULL se existe conteudo senão dispara um erro

        Dim sColunasComErro As String = ""

        Try

            If Not objItensCotaNet_tempInfo.Obra_cotn Is Nothing Then
            Else
                sColunasComErro += "Obra_cotn" & ","
            End If

            If Not objItensCotaNet_tempInfo.CodIns_cotn Is Nothing Then
            Else
                sColunasComErro += "CodIns_cotn" & ","
            End If

            If Not objItensCotaNet_tempInfo.DtGer_cotn = "#12:00:00 AM#" Then
            Else
                sColunasComErro += "DtGer_cotn" & ","
            End If

            If Not objItensCotaNet_tempInfo.Item_cotn Is Nothing Then
            Else
                sColunasComErro += "Item_cotn" & ","
            End If

            If Not objItensCotaNet_tempInfo.Obs_cotn Is Nothing Then
            Else
                sColunasComErro += "Obs_cotn" & ","
            End If

            ' Throws once, only when at least one column failed. An Info with every checked field
            ' set passes through without an exception.
            If sColunasComErro <> "" Then
                Throw New ExceptionValoresInvalidos("", sColunasComErro)
            End If

        Catch exc As Exception
            Throw
        End Try
    End Sub


    ''/// Insert the item by parameter Inforucture reference
    Public Overloads Sub AddNew(objItensCotaNet_tempInfo As ItensCotaNet_tempInfo)

        ' Validates first, then picks the target row: if rows are loaded and one already has the
        ' Info's key, that row is overwritten; otherwise a new row is added. All ten columns are
        ' then copied onto whichever row is current.
        Try

            Call Me.ValidaDados(objItensCotaNet_tempInfo)

            ' With rows loaded, FindByPrimaryKey moves the cursor. EOF means no loaded row has
            ' this key, so a new row is added. Example: if the loaded set already holds a row with
            ' the same five key values, that row is updated in place and no duplicate is added.
            ' With no rows loaded the search is skipped.
            If MyBase.RowCount() <> 0 Then

                MyBase.FindByPrimaryKey(objItensCotaNet_tempInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' These assignments write to the current row, new or found. In the found case every
            ' column, key columns included, takes the Info's values.
            Empresa_cotn = objItensCotaNet_tempInfo.Empresa_cotn
            Obra_cotn = objItensCotaNet_tempInfo.Obra_cotn
            NumCot_cotn = objItensCotaNet_tempInfo.NumCot_cotn
            CodIns_cotn = objItensCotaNet_tempInfo.CodIns_cotn
            DtGer_cotn = objItensCotaNet_tempInfo.DtGer_cotn
            Item_cotn = objItensCotaNet_tempInfo.Item_cotn
            Pedido_cotn = objItensCotaNet_tempInfo.Pedido_cotn
            Estoque_cotn = objItensCotaNet_tempInfo.Estoque_cotn
            Obs_cotn = objItensCotaNet_tempInfo.Obs_cotn
            ItemPed_cotn = objItensCotaNet_tempInfo.ItemPed_cotn

        Catch Ex As Exception
            Throw
        End Try

    End Sub


    ''/// Insert the item by parameter Inforucture reference
    Public Sub Insert(objItensCotaNet_tempInfo As ItensCotaNet_tempInfo)

        Try

            ' Validation runs before the base insert, so a missing required column raises before
            ' any command reaches the database.
            Call Me.ValidaDados(objItensCotaNet_tempInfo)

            MyBase.Insert(objItensCotaNet_tempInfo)

        Catch Ex As Exception
            Throw
        End Try

    End Sub

    ''/// Update the item by parameter Inforucture reference
    Public Sub Alter(objItensCotaNet_tempInfo As ItensCotaNet_tempInfo)

        Try

            ' Same order as Insert: the not-null check first, then the base Alter with the whole
            ' Info.
            Call Me.ValidaDados(objItensCotaNet_tempInfo)

            MyBase.Alter(objItensCotaNet_tempInfo)

        Catch Ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Wraps the keys in an Info and hands it to the Info overload. ValidaDELETE runs here and
    ''' again inside that overload.
    ''' </summary>
    Public Sub Delete(ByVal CodIns_cotn As System.String, ByVal Empresa_cotn As System.Int16, ByVal ItemPed_cotn As System.Int16, ByVal Obra_cotn As System.String, ByVal Pedido_cotn As System.Int32)

        Try

            Call Me.ValidaDELETE(CodIns_cotn, Empresa_cotn, ItemPed_cotn, Obra_cotn, Pedido_cotn)

            ' Only the five key fields are set; the other columns keep their default values. The
            ' Info overload uses only the key to find the loaded row.
            Dim objItensCotaNet_tempInfo As New ItensCotaNet_tempInfo()

            objItensCotaNet_tempInfo.Empresa_cotn = Empresa_cotn
            objItensCotaNet_tempInfo.Obra_cotn = Obra_cotn
            objItensCotaNet_tempInfo.CodIns_cotn = CodIns_cotn
            objItensCotaNet_tempInfo.Pedido_cotn = Pedido_cotn
            objItensCotaNet_tempInfo.ItemPed_cotn = ItemPed_cotn

            Call Me.Delete(objItensCotaNet_tempInfo)

        Catch Ex As Exception
            Throw
        End Try

    End Sub

    ''/// Delete the item by parameter Inforucture reference
    Public Sub Delete(objItensCotaNet_tempInfo As ItensCotaNet_tempInfo)

        Dim objItensCotaNet_temp As New ItensCotaNet_temp

        Try

            Call Me.ValidaDELETE(objItensCotaNet_tempInfo.CodIns_cotn, objItensCotaNet_tempInfo.Empresa_cotn, objItensCotaNet_tempInfo.ItemPed_cotn, objItensCotaNet_tempInfo.Obra_cotn, objItensCotaNet_tempInfo.Pedido_cotn)

            ' Removes the row through the base class first. The block below then drops the same
            ' key from the rows already loaded, so the in-memory set no longer shows the deleted
            ' row.
            MyBase.Delete(objItensCotaNet_tempInfo)

            ' With nothing loaded there is no local copy to remove. The position and filter are
            ' saved first because FindByPrimaryKey moves the cursor.
            If MyBase.RowCount <> 0 Then
                'Salva filtro e posição
                'inicio
                Call Me.ArmazenarPosicaoEFiltro()

                ' A key-only copy is searched for, so the match depends on the five key columns
                ' alone and not on the other fields the caller passed.
                Dim objItensCotaNet_tempInfoAux As New ItensCotaNet_tempInfo

                objItensCotaNet_tempInfoAux.Empresa_cotn = objItensCotaNet_tempInfo.Empresa_cotn
                objItensCotaNet_tempInfoAux.Obra_cotn = objItensCotaNet_tempInfo.Obra_cotn
                objItensCotaNet_tempInfoAux.CodIns_cotn = objItensCotaNet_tempInfo.CodIns_cotn
                objItensCotaNet_tempInfoAux.Pedido_cotn = objItensCotaNet_tempInfo.Pedido_cotn
                objItensCotaNet_tempInfoAux.ItemPed_cotn = objItensCotaNet_tempInfo.ItemPed_cotn

                Me.FindByPrimaryKey(objItensCotaNet_tempInfoAux)

                ' EOF means no loaded row has this key, for example when it was never loaded. In
                ' that case nothing is removed locally and only the database delete took place.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and AcceptChanges to the found row.
                    ' Other pending changes in the loaded set are left as they were.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Puts back the position and filter saved earlier, now that the cursor is no
                ' longer needed on the deleted row.
                Call Me.RestaurarPosicaoFiltro()

                'Restore posição e filtro
                'fim
            End If

        Catch Ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The reverse of AddNew(Info): copies all ten columns of the current row into a new Info.
    ''' Passing that Info back to AddNew finds the same key and rewrites the row.
    ''' </summary>
    Public Function GetInfoData() As ItensCotaNet_tempInfo

        Dim objItensCotaNet_tempInfo As New ItensCotaNet_tempInfo

        ' With no current row, where BOF or EOF is true, the fields are not read and a new
        ' info object with default values is returned.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

            objItensCotaNet_tempInfo.Empresa_cotn = Empresa_cotn
            objItensCotaNet_tempInfo.Obra_cotn = Obra_cotn
            objItensCotaNet_tempInfo.NumCot_cotn = NumCot_cotn
            objItensCotaNet_tempInfo.CodIns_cotn = CodIns_cotn
            objItensCotaNet_tempInfo.DtGer_cotn = DtGer_cotn
            objItensCotaNet_tempInfo.Item_cotn = Item_cotn
            objItensCotaNet_tempInfo.Pedido_cotn = Pedido_cotn
            objItensCotaNet_tempInfo.Estoque_cotn = Estoque_cotn
            objItensCotaNet_tempInfo.Obs_cotn = Obs_cotn
            objItensCotaNet_tempInfo.ItemPed_cotn = ItemPed_cotn

        End If

        Return (objItensCotaNet_tempInfo)

    End Function

    ''' <summary>
    ''' Each property creates a parameter named "@" plus the column name, with its SqlDbType and a
    ''' size. VarChar columns get lengths of 5, 10, 50 and 255, and fixed-size types pass 0. The
    ''' insert and AddJoinCondition strip "@" to get the column name back, so each name must equal
    ''' its column.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Empresa_cotn As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cotn", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_cotn As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_cotn", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumCot_cotn As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCot_cotn", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodIns_cotn As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodIns_cotn", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property DtGer_cotn As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtGer_cotn", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Item_cotn As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_cotn", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Pedido_cotn As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Pedido_cotn", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Estoque_cotn As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Estoque_cotn", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_cotn As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_cotn", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property ItemPed_cotn As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ItemPed_cotn", SqlDbType.SmallInt, 0)
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Exposes the ColumnNames constants as read-only instance properties on a class marked
    ''' ComClass, so COM clients can reach the names. ColumnNamesCOM hands out one shared instance.
    ''' </summary>
    <ComClass()> Public Class ItensCotaNet_tempColumnNames

        Public ReadOnly Property Empresa_cotn As String
            Get
                Return _ItensCotaNet_temp.ColumnNames.Empresa_cotn
            End Get
        End Property

        Public ReadOnly Property Obra_cotn As String
            Get
                Return _ItensCotaNet_temp.ColumnNames.Obra_cotn
            End Get
        End Property

        Public ReadOnly Property NumCot_cotn As String
            Get
                Return _ItensCotaNet_temp.ColumnNames.NumCot_cotn
            End Get
        End Property

        Public ReadOnly Property CodIns_cotn As String
            Get
                Return _ItensCotaNet_temp.ColumnNames.CodIns_cotn
            End Get
        End Property

        Public ReadOnly Property DtGer_cotn As String
            Get
                Return _ItensCotaNet_temp.ColumnNames.DtGer_cotn
            End Get
        End Property

        Public ReadOnly Property Item_cotn As String
            Get
                Return _ItensCotaNet_temp.ColumnNames.Item_cotn
            End Get
        End Property

        Public ReadOnly Property Pedido_cotn As String
            Get
                Return _ItensCotaNet_temp.ColumnNames.Pedido_cotn
            End Get
        End Property

        Public ReadOnly Property Estoque_cotn As String
            Get
                Return _ItensCotaNet_temp.ColumnNames.Estoque_cotn
            End Get
        End Property

        Public ReadOnly Property Obs_cotn As String
            Get
                Return _ItensCotaNet_temp.ColumnNames.Obs_cotn
            End Get
        End Property

        Public ReadOnly Property ItemPed_cotn As String
            Get
                Return _ItensCotaNet_temp.ColumnNames.ItemPed_cotn
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These strings are the exact column names in the table. They serve as GetField and
    ''' IsColumnNull keys, as Where and Aggregate column names and as join-condition keys, so
    ''' renaming one changes all of those uses.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Empresa_cotn As String = "Empresa_cotn"
        Public Const Obra_cotn As String = "Obra_cotn"
        Public Const NumCot_cotn As String = "NumCot_cotn"
        Public Const CodIns_cotn As String = "CodIns_cotn"
        Public Const DtGer_cotn As String = "DtGer_cotn"
        Public Const Item_cotn As String = "Item_cotn"
        Public Const Pedido_cotn As String = "Pedido_cotn"
        Public Const Estoque_cotn As String = "Estoque_cotn"
        Public Const Obs_cotn As String = "Obs_cotn"
        Public Const ItemPed_cotn As String = "ItemPed_cotn"


    End Class

    ''' <summary>
    ''' One ADO Field slot per column. The only instance is the fields member, which the typed
    ''' properties pass to GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_cotn As UAUADODB.Field

        Public Property Obra_cotn As UAUADODB.Field

        Public Property NumCot_cotn As UAUADODB.Field

        Public Property CodIns_cotn As UAUADODB.Field

        Public Property DtGer_cotn As UAUADODB.Field

        Public Property Item_cotn As UAUADODB.Field

        Public Property Pedido_cotn As UAUADODB.Field

        Public Property Estoque_cotn As UAUADODB.Field

        Public Property Obs_cotn As UAUADODB.Field

        Public Property ItemPed_cotn As UAUADODB.Field


    End Class

    ''' <summary>
    ''' Builds equality filters on the owning entity's Query. Column properties return cached
    ''' parameters, TearOff hands out fresh ones, and WhereClauseReset clears both the cache and the
    ''' query.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity

        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' The tear-off is created once per clause and keeps a reference back to it, which it uses
        ''' to reach the entity's Query and QuerySource.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Every property read builds a new Equal parameter and registers it on the Query at once,
        ''' so reading the same property twice adds two conditions on that column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cotn() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Pairs the column name with a fresh parameter from the Parameters class and
                    ' the Equal operand. The parameter is registered under the entity's
                    ' QuerySource before it is returned, so the caller's later changes to it act
                    ' on a parameter the query already holds.
                    Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_cotn, Parameters.Empresa_cotn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Obra_cotn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_cotn, Parameters.Obra_cotn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property NumCot_cotn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCot_cotn, Parameters.NumCot_cotn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property CodIns_cotn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodIns_cotn, Parameters.CodIns_cotn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property DtGer_cotn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DtGer_cotn, Parameters.DtGer_cotn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Item_cotn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Item_cotn, Parameters.Item_cotn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Pedido_cotn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Pedido_cotn, Parameters.Pedido_cotn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Estoque_cotn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Estoque_cotn, Parameters.Estoque_cotn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Obs_cotn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obs_cotn, Parameters.Obs_cotn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ItemPed_cotn() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ItemPed_cotn, Parameters.ItemPed_cotn, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read registers a parameter through TearOff; later reads return the same object
        ''' without registering again. Example: Where.Pedido_cotn read twice adds one condition,
        ''' while TearOff.Pedido_cotn read twice adds two.
        ''' </summary>
        Public ReadOnly Property Empresa_cotn() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Empresa_cotn_W Is Nothing Then
                    _Empresa_cotn_W = TearOff.Empresa_cotn
                End If
                Return _Empresa_cotn_W
            End Get
        End Property

        Public ReadOnly Property Obra_cotn() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Obra_cotn_W Is Nothing Then
                    _Obra_cotn_W = TearOff.Obra_cotn
                End If
                Return _Obra_cotn_W
            End Get
        End Property

        Public ReadOnly Property NumCot_cotn() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCot_cotn_W Is Nothing Then
                    _NumCot_cotn_W = TearOff.NumCot_cotn
                End If
                Return _NumCot_cotn_W
            End Get
        End Property

        Public ReadOnly Property CodIns_cotn() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodIns_cotn_W Is Nothing Then
                    _CodIns_cotn_W = TearOff.CodIns_cotn
                End If
                Return _CodIns_cotn_W
            End Get
        End Property

        Public ReadOnly Property DtGer_cotn() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DtGer_cotn_W Is Nothing Then
                    _DtGer_cotn_W = TearOff.DtGer_cotn
                End If
                Return _DtGer_cotn_W
            End Get
        End Property

        Public ReadOnly Property Item_cotn() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Item_cotn_W Is Nothing Then
                    _Item_cotn_W = TearOff.Item_cotn
                End If
                Return _Item_cotn_W
            End Get
        End Property

        Public ReadOnly Property Pedido_cotn() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Pedido_cotn_W Is Nothing Then
                    _Pedido_cotn_W = TearOff.Pedido_cotn
                End If
                Return _Pedido_cotn_W
            End Get
        End Property

        Public ReadOnly Property Estoque_cotn() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Estoque_cotn_W Is Nothing Then
                    _Estoque_cotn_W = TearOff.Estoque_cotn
                End If
                Return _Estoque_cotn_W
            End Get
        End Property

        Public ReadOnly Property Obs_cotn() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Obs_cotn_W Is Nothing Then
                    _Obs_cotn_W = TearOff.Obs_cotn
                End If
                Return _Obs_cotn_W
            End Get
        End Property

        Public ReadOnly Property ItemPed_cotn() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ItemPed_cotn_W Is Nothing Then
                    _ItemPed_cotn_W = TearOff.ItemPed_cotn
                End If
                Return _ItemPed_cotn_W
            End Get
        End Property


        Private _Empresa_cotn_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Obra_cotn_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumCot_cotn_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodIns_cotn_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DtGer_cotn_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Item_cotn_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Pedido_cotn_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Estoque_cotn_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Obs_cotn_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ItemPed_cotn_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's where list together. Clearing only
        ''' the cache would leave old conditions in the query; flushing only the query would leave
        ''' cached parameters that are never registered again, so their later reads would add
        ''' nothing.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_cotn_W = Nothing
            _Obra_cotn_W = Nothing
            _NumCot_cotn_W = Nothing
            _CodIns_cotn_W = Nothing
            _DtGer_cotn_W = Nothing
            _Item_cotn_W = Nothing
            _Pedido_cotn_W = Nothing
            _Estoque_cotn_W = Nothing
            _Obs_cotn_W = Nothing
            _ItemPed_cotn_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class

    ''' <summary>
    ''' Same pattern as WhereClause, applied to aggregate parameters. Aggregate parameters carry no
    ''' operand and are added to the Query without a table name.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause


#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read creates an AggregateParameter for the column and adds it to the Query, so
        ''' repeated reads add repeated aggregates.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cotn() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_cotn, Parameters.Empresa_cotn)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Obra_cotn() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_cotn, Parameters.Obra_cotn)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property NumCot_cotn() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCot_cotn, Parameters.NumCot_cotn)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property CodIns_cotn() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodIns_cotn, Parameters.CodIns_cotn)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property DtGer_cotn() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DtGer_cotn, Parameters.DtGer_cotn)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Item_cotn() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Item_cotn, Parameters.Item_cotn)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Pedido_cotn() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Pedido_cotn, Parameters.Pedido_cotn)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Estoque_cotn() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Estoque_cotn, Parameters.Estoque_cotn)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Obs_cotn() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obs_cotn, Parameters.Obs_cotn)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ItemPed_cotn() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ItemPed_cotn, Parameters.ItemPed_cotn)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Caches the first tear-off result, so repeated reads of one column add a single aggregate
        ''' until AggregateClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Empresa_cotn() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Empresa_cotn_W Is Nothing Then
                    _Empresa_cotn_W = TearOff.Empresa_cotn
                End If
                Return _Empresa_cotn_W
            End Get
        End Property

        Public ReadOnly Property Obra_cotn() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Obra_cotn_W Is Nothing Then
                    _Obra_cotn_W = TearOff.Obra_cotn
                End If
                Return _Obra_cotn_W
            End Get
        End Property

        Public ReadOnly Property NumCot_cotn() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumCot_cotn_W Is Nothing Then
                    _NumCot_cotn_W = TearOff.NumCot_cotn
                End If
                Return _NumCot_cotn_W
            End Get
        End Property

        Public ReadOnly Property CodIns_cotn() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _CodIns_cotn_W Is Nothing Then
                    _CodIns_cotn_W = TearOff.CodIns_cotn
                End If
                Return _CodIns_cotn_W
            End Get
        End Property

        Public ReadOnly Property DtGer_cotn() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DtGer_cotn_W Is Nothing Then
                    _DtGer_cotn_W = TearOff.DtGer_cotn
                End If
                Return _DtGer_cotn_W
            End Get
        End Property

        Public ReadOnly Property Item_cotn() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Item_cotn_W Is Nothing Then
                    _Item_cotn_W = TearOff.Item_cotn
                End If
                Return _Item_cotn_W
            End Get
        End Property

        Public ReadOnly Property Pedido_cotn() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Pedido_cotn_W Is Nothing Then
                    _Pedido_cotn_W = TearOff.Pedido_cotn
                End If
                Return _Pedido_cotn_W
            End Get
        End Property

        Public ReadOnly Property Estoque_cotn() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Estoque_cotn_W Is Nothing Then
                    _Estoque_cotn_W = TearOff.Estoque_cotn
                End If
                Return _Estoque_cotn_W
            End Get
        End Property

        Public ReadOnly Property Obs_cotn() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Obs_cotn_W Is Nothing Then
                    _Obs_cotn_W = TearOff.Obs_cotn
                End If
                Return _Obs_cotn_W
            End Get
        End Property

        Public ReadOnly Property ItemPed_cotn() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ItemPed_cotn_W Is Nothing Then
                    _ItemPed_cotn_W = TearOff.ItemPed_cotn
                End If
                Return _ItemPed_cotn_W
            End Get
        End Property


        Private _Empresa_cotn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Obra_cotn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumCot_cotn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _CodIns_cotn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DtGer_cotn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Item_cotn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Pedido_cotn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Estoque_cotn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Obs_cotn_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ItemPed_cotn_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        ''' <summary>
        ''' Must clear both sides for the same reason as WhereClauseReset: the cache and the Query's
        ''' aggregate list have to empty together, or cached parameters would not be registered
        ''' again.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Empresa_cotn_W = Nothing
            Me._Obra_cotn_W = Nothing
            Me._NumCot_cotn_W = Nothing
            Me._CodIns_cotn_W = Nothing
            Me._DtGer_cotn_W = Nothing
            Me._Item_cotn_W = Nothing
            Me._Pedido_cotn_W = Nothing
            Me._Estoque_cotn_W = Nothing
            Me._Obs_cotn_W = Nothing
            Me._ItemPed_cotn_W = Nothing

            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Public Sub New(entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity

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

    ''' <summary>
    ''' Wraps one JoinParameter taken from the joins list. It adds result columns and join
    ''' conditions to that parameter and caches one condition per column of this table.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        ''' <summary>
        ''' Use to define columns that must be part of the result select.
        ''' </summary>
        ''' <param name="ColumnName">Name of the column to be added in the resultset.</param>
        Public Sub AddResultColumn(ColumnName As String)

            ' Forwards to the wrapped JoinParameter, which decides how the column appears in the
            ' select list.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Use to clear the join conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            ' The cached per-column conditions are cleared together with the dictionary, because
            ' entries left in the cache would point to conditions no longer in the join.
            _joinparameter.JoinConditions.Clear()
            _Empresa_cotn_J = Nothing
            _Obra_cotn_J = Nothing
            _NumCot_cotn_J = Nothing
            _CodIns_cotn_J = Nothing
            _DtGer_cotn_J = Nothing
            _Item_cotn_J = Nothing
            _Pedido_cotn_J = Nothing
            _Estoque_cotn_J = Nothing
            _Obs_cotn_J = Nothing
            _ItemPed_cotn_J = Nothing

        End Sub

        ''' <summary>
        ''' Use to add a new join condition to a join.
        ''' </summary>
        ''' <param name="FromJoinClause">The join clause reference</param>
        ''' <param name="ColumnParameter">An instance of ADODB.Parameter</param>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            ' The condition key comes from the parameter name minus "@". With no FromJoinClause it
            ' is the bare column, for example "Obra_cotn". Otherwise it is qualified by that
            ' clause's alias: alias A and @Obra_cotn give "[A].[Obra_cotn]".
            Dim fromName As String
            If FromJoinClause Is Nothing Then
                fromName = ColumnParameter.Name.Replace("@", "")
            Else
                fromName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim condition As JoinCondition
            ' An existing condition under the same key is returned as is, and the Operand argument
            ' is then ignored. Only the first call for a key decides its operand.
            If _joinparameter.JoinConditions.ContainsKey(fromName) Then
                condition = _joinparameter.JoinConditions(fromName)
            Else
                condition = New JoinCondition(fromName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If
            Return condition

        End Function


        ''' <summary>
        ''' The cache lives only as long as this JoinClause. JoinsProxy.Item builds a new wrapper on
        ''' every lookup, but the tear-off checks the JoinParameter's dictionary first, so each
        ''' column still ends up with one condition.
        ''' </summary>
        Public ReadOnly Property Empresa_cotn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Empresa_cotn_J Is Nothing Then
                    _Empresa_cotn_J = Me.TearOff.Empresa_cotn
                End If
                Return _Empresa_cotn_J
            End Get
        End Property

        Public ReadOnly Property Obra_cotn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Obra_cotn_J Is Nothing Then
                    _Obra_cotn_J = Me.TearOff.Obra_cotn
                End If
                Return _Obra_cotn_J
            End Get
        End Property

        Public ReadOnly Property NumCot_cotn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumCot_cotn_J Is Nothing Then
                    _NumCot_cotn_J = Me.TearOff.NumCot_cotn
                End If
                Return _NumCot_cotn_J
            End Get
        End Property

        Public ReadOnly Property CodIns_cotn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodIns_cotn_J Is Nothing Then
                    _CodIns_cotn_J = Me.TearOff.CodIns_cotn
                End If
                Return _CodIns_cotn_J
            End Get
        End Property

        Public ReadOnly Property DtGer_cotn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DtGer_cotn_J Is Nothing Then
                    _DtGer_cotn_J = Me.TearOff.DtGer_cotn
                End If
                Return _DtGer_cotn_J
            End Get
        End Property

        Public ReadOnly Property Item_cotn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Item_cotn_J Is Nothing Then
                    _Item_cotn_J = Me.TearOff.Item_cotn
                End If
                Return _Item_cotn_J
            End Get
        End Property

        Public ReadOnly Property Pedido_cotn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Pedido_cotn_J Is Nothing Then
                    _Pedido_cotn_J = Me.TearOff.Pedido_cotn
                End If
                Return _Pedido_cotn_J
            End Get
        End Property

        Public ReadOnly Property Estoque_cotn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Estoque_cotn_J Is Nothing Then
                    _Estoque_cotn_J = Me.TearOff.Estoque_cotn
                End If
                Return _Estoque_cotn_J
            End Get
        End Property

        Public ReadOnly Property Obs_cotn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Obs_cotn_J Is Nothing Then
                    _Obs_cotn_J = Me.TearOff.Obs_cotn
                End If
                Return _Obs_cotn_J
            End Get
        End Property

        Public ReadOnly Property ItemPed_cotn() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ItemPed_cotn_J Is Nothing Then
                    _ItemPed_cotn_J = Me.TearOff.ItemPed_cotn
                End If
                Return _ItemPed_cotn_J
            End Get
        End Property

        Private _Empresa_cotn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Obra_cotn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumCot_cotn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodIns_cotn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DtGer_cotn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Item_cotn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Pedido_cotn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Estoque_cotn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Obs_cotn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ItemPed_cotn_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Unlike the Where and Aggregate tear-offs, this one holds the JoinParameter itself, so
        ''' the conditions it creates go straight into that join.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

#Region "JoinClause TearOff's"
        ''' <summary>
        ''' Keys conditions by the plain column name. AddJoinCondition called with no FromJoinClause
        ''' forms the same key, so both routes find one shared condition for a column of this table.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_cotn() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_ItensCotaNet_temp.ColumnNames.Empresa_cotn) Then
                        condition = _clause.JoinConditions(_ItensCotaNet_temp.ColumnNames.Empresa_cotn)
                    Else
                        ' The table is named by the literal "ItensCotaNet_temp" rather than by
                        ' QuerySource, so both would have to change together if the table name
                        ' changed.
                        condition = New JoinCondition(_ItensCotaNet_temp.ColumnNames.Empresa_cotn, _ItensCotaNet_temp.Parameters.Empresa_cotn, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotaNet_temp")
                        _clause.AddJoinCondition(condition)

                    End If

                    Return condition

                End Get
            End Property

            Public ReadOnly Property Obra_cotn() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_ItensCotaNet_temp.ColumnNames.Obra_cotn) Then
                        condition = _clause.JoinConditions(_ItensCotaNet_temp.ColumnNames.Obra_cotn)
                    Else
                        condition = New JoinCondition(_ItensCotaNet_temp.ColumnNames.Obra_cotn, _ItensCotaNet_temp.Parameters.Obra_cotn, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotaNet_temp")
                        _clause.AddJoinCondition(condition)

                    End If

                    Return condition

                End Get
            End Property

            Public ReadOnly Property NumCot_cotn() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_ItensCotaNet_temp.ColumnNames.NumCot_cotn) Then
                        condition = _clause.JoinConditions(_ItensCotaNet_temp.ColumnNames.NumCot_cotn)
                    Else
                        condition = New JoinCondition(_ItensCotaNet_temp.ColumnNames.NumCot_cotn, _ItensCotaNet_temp.Parameters.NumCot_cotn, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotaNet_temp")
                        _clause.AddJoinCondition(condition)

                    End If

                    Return condition

                End Get
            End Property

            Public ReadOnly Property CodIns_cotn() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_ItensCotaNet_temp.ColumnNames.CodIns_cotn) Then
                        condition = _clause.JoinConditions(_ItensCotaNet_temp.ColumnNames.CodIns_cotn)
                    Else
                        condition = New JoinCondition(_ItensCotaNet_temp.ColumnNames.CodIns_cotn, _ItensCotaNet_temp.Parameters.CodIns_cotn, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotaNet_temp")
                        _clause.AddJoinCondition(condition)

                    End If

                    Return condition

                End Get
            End Property

            Public ReadOnly Property DtGer_cotn() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_ItensCotaNet_temp.ColumnNames.DtGer_cotn) Then
                        condition = _clause.JoinConditions(_ItensCotaNet_temp.ColumnNames.DtGer_cotn)
                    Else
                        condition = New JoinCondition(_ItensCotaNet_temp.ColumnNames.DtGer_cotn, _ItensCotaNet_temp.Parameters.DtGer_cotn, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotaNet_temp")
                        _clause.AddJoinCondition(condition)

                    End If

                    Return condition

                End Get
            End Property

            Public ReadOnly Property Item_cotn() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_ItensCotaNet_temp.ColumnNames.Item_cotn) Then
                        condition = _clause.JoinConditions(_ItensCotaNet_temp.ColumnNames.Item_cotn)
                    Else
                        condition = New JoinCondition(_ItensCotaNet_temp.ColumnNames.Item_cotn, _ItensCotaNet_temp.Parameters.Item_cotn, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotaNet_temp")
                        _clause.AddJoinCondition(condition)

                    End If

                    Return condition

                End Get
            End Property

            Public ReadOnly Property Pedido_cotn() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_ItensCotaNet_temp.ColumnNames.Pedido_cotn) Then
                        condition = _clause.JoinConditions(_ItensCotaNet_temp.ColumnNames.Pedido_cotn)
                    Else
                        condition = New JoinCondition(_ItensCotaNet_temp.ColumnNames.Pedido_cotn, _ItensCotaNet_temp.Parameters.Pedido_cotn, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotaNet_temp")
                        _clause.AddJoinCondition(condition)

                    End If

                    Return condition

                End Get
            End Property

            Public ReadOnly Property Estoque_cotn() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_ItensCotaNet_temp.ColumnNames.Estoque_cotn) Then
                        condition = _clause.JoinConditions(_ItensCotaNet_temp.ColumnNames.Estoque_cotn)
                    Else
                        condition = New JoinCondition(_ItensCotaNet_temp.ColumnNames.Estoque_cotn, _ItensCotaNet_temp.Parameters.Estoque_cotn, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotaNet_temp")
                        _clause.AddJoinCondition(condition)

                    End If

                    Return condition

                End Get
            End Property

            Public ReadOnly Property Obs_cotn() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_ItensCotaNet_temp.ColumnNames.Obs_cotn) Then
                        condition = _clause.JoinConditions(_ItensCotaNet_temp.ColumnNames.Obs_cotn)
                    Else
                        condition = New JoinCondition(_ItensCotaNet_temp.ColumnNames.Obs_cotn, _ItensCotaNet_temp.Parameters.Obs_cotn, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotaNet_temp")
                        _clause.AddJoinCondition(condition)

                    End If

                    Return condition

                End Get
            End Property

            Public ReadOnly Property ItemPed_cotn() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_ItensCotaNet_temp.ColumnNames.ItemPed_cotn) Then
                        condition = _clause.JoinConditions(_ItensCotaNet_temp.ColumnNames.ItemPed_cotn)
                    Else
                        condition = New JoinCondition(_ItensCotaNet_temp.ColumnNames.ItemPed_cotn, _ItensCotaNet_temp.Parameters.ItemPed_cotn, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotaNet_temp")
                        _clause.AddJoinCondition(condition)

                    End If

                    Return condition

                End Get
            End Property

            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
#End Region

    End Class

    ''' <summary>
    ''' The joins list registered with the entity's Query by the Joins property. It adds indexed
    ''' access by alias that returns JoinClause wrappers.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Sub New()

        End Sub


        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list. For a known alias it builds a new
        ''' JoinClause around the stored JoinParameter on every call, so the wrapper's cached
        ''' conditions are not kept between lookups.
        ''' </summary>
        Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
            'Notar que não existe SET,
            'Assim a classe generica não interfere nesse item
        End Property

    End Class

End Class
