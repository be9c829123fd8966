' Maps the InadimpRecup table onto an ADO-style row set: the constructor sets QuerySource, LoadAll
' and LoadByPrimaryKey fill the rows, and the typed and s_ string properties read and write
' columns of the current row. Insert, update and delete commands are built from one ordered
' parameter list, so placeholder order always matches column order. The WhereClause,
' AggregateClause and JoinsProxy builders register their conditions on the base class's Query
' object; they are created lazily and live as long as the entity. The methods that take an
' InadimpRecupInfo validate it first, then either copy it into the current row or hand it to the
' base class.
Imports System
Imports System.Collections.Specialized

Imports System.Data.SqlTypes
Imports System.Text


Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Classe base de acesso à tabela InadimpRecup.
''' </summary>
Public MustInherit Class _InadimpRecup
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One Field slot per column, passed to GetField together with the column name on every typed
    ''' property access; MyFields only holds these slots.
    ''' </summary>
    Private fields As MyFields = New MyFields
    ''' <summary>
    ''' Created on first read of Where and kept for the entity's lifetime, so every condition added
    ''' through it goes to the same Query.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first read of Aggregate and reused afterwards, like _whereClause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    Public Sub New()
        ' Every SQL text in this class (SELECT, INSERT, DELETE) and every WHERE parameter
        ' registration takes the table name from QuerySource, so the constructor must set it
        ' before any load or save.
        Me.QuerySource = "InadimpRecup"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row and column of the table with no filter; the parameter dictionary stays
    ''' Nothing because the text has no placeholders. Returns whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Carrega uma instância de <c>InadimpRecup</c>.
    ''' </summary>
    ''' <param name="Num_iep">Valor da chave primária.</param>
    ''' <returns><c>True</c> se a instância foi carregada, <c>False</c> caso contrário.</returns>
    Public Overridable Function LoadByPrimaryKey(Num_iep As Int32) As Boolean

        ' One dictionary carries the key value into both the parameter declaration text and
        ' LoadFromSql, so both see the same parameter.
        Dim parametros As ListDictionary = New ListDictionary
        Dim wherePrimaryKey As String = String.Empty

        ' The key of the entry is the Parameter object from Parameters.Num_iep (name @Num_iep,
        ' Int) and the entry's value is the requested key.
        parametros.Add(_InadimpRecup.Parameters.Num_iep, Num_iep)

        ' Declaration text built from the dictionary; it goes before the SELECT so the statement
        ' can refer to @Num_iep.
        Dim sqlDeclaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' wherePrimaryKey is still String.Empty at this point, so this text ends with "WHERE " and
        ' the key predicate is added when LoadFromSql is called below.
        sqlDeclaracao = sqlDeclaracao + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        ' The predicate comes from the base class, which builds it from the key columns returned
        ' by GetPrimaryKeyFields (only Num_iep here).
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' True when LoadFromSql reports that the row was loaded; a key with no matching row gives
        ' the base class's not-found result.
        Return MyBase.LoadFromSql(sqlDeclaracao + wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cached COM-facing wrapper over the column-name constants, built on the first call to
    ''' ColumnNamesCOM.
    ''' </summary>
    Private wi As InadimpRecupColumnNames

    ''' <summary>
    ''' Hands out one InadimpRecupColumnNames per entity; repeated calls return the same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As InadimpRecupColumnNames
        If (Me.wi Is Nothing) Then
            Me.wi = New InadimpRecupColumnNames
        End If
        Return Me.wi
    End Function

    ''' <summary>
    ''' Obtém ou define o valor da coluna Num_iep da tabela 'InadimpRecup'.
    ''' </summary>
    Public Overridable Property Num_iep As Int32
        Get
            ' Reads the Int32 key column of the current row; GetField resolves the column through
            ' the MyFields slot and the column name.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_iep, ColumnNames.Num_iep))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_iep, ColumnNames.Num_iep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor da coluna Empresa_iep da tabela 'InadimpRecup'.
    ''' </summary>
    Public Overridable Property Empresa_iep As Int16
        Get
            ' Empresa_iep is 16-bit, read with GetShort to match the SmallInt parameter defined in
            ' Parameters.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_iep, ColumnNames.Empresa_iep))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_iep, ColumnNames.Empresa_iep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor da coluna Obra_iep da tabela 'InadimpRecup'.
    ''' </summary>
    Public Overridable Property Obra_iep As String
        Get
            ' Obra_iep is text; its command parameter is VarChar with size 5.
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_iep, ColumnNames.Obra_iep))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_iep, ColumnNames.Obra_iep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor da coluna NumVend_iep da tabela 'InadimpRecup'.
    ''' </summary>
    Public Overridable Property NumVend_iep As Int32
        Get
            ' NumVend_iep is read as Int32, matching its Int parameter.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVend_iep, ColumnNames.NumVend_iep))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumVend_iep, ColumnNames.NumVend_iep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor da coluna NumParc_iep da tabela 'InadimpRecup'.
    ''' </summary>
    Public Overridable Property NumParc_iep As Int32
        Get
            ' NumParc_iep is read as Int32, matching its Int parameter.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParc_iep, ColumnNames.NumParc_iep))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumParc_iep, ColumnNames.NumParc_iep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor da coluna TipoPrc_iep da tabela 'InadimpRecup'.
    ''' </summary>
    Public Overridable Property TipoPrc_iep As String
        Get
            ' TipoPrc_iep is text; its command parameter is VarChar with size 20.
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipoPrc_iep, ColumnNames.TipoPrc_iep))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipoPrc_iep, ColumnNames.TipoPrc_iep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor da coluna NumParcGer_iep da tabela 'InadimpRecup'.
    ''' </summary>
    Public Overridable Property NumParcGer_iep As Int32
        Get
            ' NumParcGer_iep is read as Int32, matching its Int parameter.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcGer_iep, ColumnNames.NumParcGer_iep))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcGer_iep, ColumnNames.NumParcGer_iep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor da coluna DataCad_iep da tabela 'InadimpRecup'.
    ''' </summary>
    Public Overridable Property DataCad_iep As DateTime
        Get
            ' DataCad_iep is read through GetDateTime and goes out as a DateTime parameter.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_iep, ColumnNames.DataCad_iep))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_iep, ColumnNames.DataCad_iep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor da coluna UsrCad_iep da tabela 'InadimpRecup'.
    ''' </summary>
    Public Overridable Property UsrCad_iep As String
        Get
            ' UsrCad_iep is text; its command parameter is VarChar with size 8.
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_iep, ColumnNames.UsrCad_iep))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_iep, ColumnNames.UsrCad_iep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor da coluna Status_iep da tabela 'InadimpRecup'.
    ''' </summary>
    Public Overridable Property Status_iep As Int32
        Get
            ' Status_iep is read as Int32; GetInfoData and AddNew(InadimpRecupInfo) check it for
            ' null separately.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Status_iep, ColumnNames.Status_iep))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Status_iep, ColumnNames.Status_iep), Value)
        End Set
    End Property


    ''' <remarks>Para ser comparado utilize Me.Num_iep</remarks>
    Public Overridable Property s_Num_iep As String
        Get
            ' The s_ getters map a database null to String.Empty, so callers can tell null from a
            ' value without reading the typed property.
            If MyBase.IsColumnNull(ColumnNames.Num_iep) Then
                Return String.Empty
            End If

            ' A non-null value is turned into text by the base class's GetIntegerAsString on the
            ' same field slot.
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_iep, ColumnNames.Num_iep))

        End Get
        Set(ByVal value As String)

            ' In Visual Basic, String.Empty = Nothing is True, so both "" and Nothing write a
            ' database null here.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_iep)
                Return
            End If

            ' Any other text is converted by SetIntegerAsString and stored through the typed
            ' Num_iep setter, so it takes the same GetField path as a direct assignment.
            Me.Num_iep = MyBase.SetIntegerAsString(value)
        End Set
    End Property

    ''' <remarks>Para ser comparado utilize Me.Empresa_iep</remarks>
    Public Overridable Property s_Empresa_iep As String
        Get
            ' Same null-to-empty mapping as s_Num_iep, for the SmallInt column.
            If MyBase.IsColumnNull(ColumnNames.Empresa_iep) Then
                Return String.Empty
            End If

            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_iep, ColumnNames.Empresa_iep))

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_iep)
                Return
            End If

            ' Text goes through SetShortAsString and then the Int16 setter, so the value must fit
            ' a 16-bit integer.
            Me.Empresa_iep = MyBase.SetShortAsString(value)
        End Set
    End Property

    ''' <remarks>Para ser comparado utilize Me.Obra_iep</remarks>
    Public Overridable Property s_Obra_iep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_iep) Then
                Return String.Empty
            End If

            ' For string columns the s_ getter still returns String.Empty on null, which the typed
            ' getter is not shown to do.
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_iep, ColumnNames.Obra_iep))

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obra_iep)
                Return
            End If

            ' Only text other than "" reaches here; "" and Nothing set the column to null.
            Me.Obra_iep = MyBase.SetStringAsString(value)
        End Set
    End Property

    ''' <remarks>Para ser comparado utilize Me.NumVend_iep</remarks>
    Public Overridable Property s_NumVend_iep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumVend_iep) Then
                Return String.Empty
            End If

            ' Same pattern as s_Num_iep, for NumVend_iep.
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVend_iep, ColumnNames.NumVend_iep))

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumVend_iep)
                Return
            End If

            Me.NumVend_iep = MyBase.SetIntegerAsString(value)
        End Set
    End Property

    ''' <remarks>Para ser comparado utilize Me.NumParc_iep</remarks>
    Public Overridable Property s_NumParc_iep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumParc_iep) Then
                Return String.Empty
            End If

            ' Same pattern as s_Num_iep, for NumParc_iep.
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParc_iep, ColumnNames.NumParc_iep))

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumParc_iep)
                Return
            End If

            Me.NumParc_iep = MyBase.SetIntegerAsString(value)
        End Set
    End Property

    ''' <remarks>Para ser comparado utilize Me.TipoPrc_iep</remarks>
    Public Overridable Property s_TipoPrc_iep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoPrc_iep) Then
                Return String.Empty
            End If

            ' Same null-to-empty mapping, for the VarChar(20) column.
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoPrc_iep, ColumnNames.TipoPrc_iep))

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TipoPrc_iep)
                Return
            End If

            Me.TipoPrc_iep = MyBase.SetStringAsString(value)
        End Set
    End Property

    ''' <remarks>Para ser comparado utilize Me.NumParcGer_iep</remarks>
    Public Overridable Property s_NumParcGer_iep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumParcGer_iep) Then
                Return String.Empty
            End If

            ' Same pattern as s_Num_iep, for NumParcGer_iep.
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParcGer_iep, ColumnNames.NumParcGer_iep))

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumParcGer_iep)
                Return
            End If

            Me.NumParcGer_iep = MyBase.SetIntegerAsString(value)
        End Set
    End Property

    ''' <remarks>Para ser comparado utilize Me.DataCad_iep</remarks>
    Public Overridable Property s_DataCad_iep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_iep) Then
                Return String.Empty
            End If

            ' The date is rendered by GetDateTimeAsString; the text format is set by the base
            ' class.
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_iep, ColumnNames.DataCad_iep))

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_iep)
                Return
            End If

            ' Non-empty text is parsed by SetDateTimeAsString before it goes through the DateTime
            ' setter.
            Me.DataCad_iep = MyBase.SetDateTimeAsString(value)
        End Set
    End Property

    ''' <remarks>Para ser comparado utilize Me.UsrCad_iep</remarks>
    Public Overridable Property s_UsrCad_iep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_iep) Then
                Return String.Empty
            End If

            ' Same null-to-empty mapping, for the VarChar(8) column.
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_iep, ColumnNames.UsrCad_iep))

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_iep)
                Return
            End If

            Me.UsrCad_iep = MyBase.SetStringAsString(value)
        End Set
    End Property

    ''' <remarks>Para ser comparado utilize Me.Status_iep</remarks>
    Public Overridable Property s_Status_iep As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Status_iep) Then
                Return String.Empty
            End If

            ' Same pattern as s_Num_iep, for Status_iep.
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Status_iep, ColumnNames.Status_iep))

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Status_iep)
                Return
            End If

            Me.Status_iep = MyBase.SetIntegerAsString(value)
        End Set
    End Property


    ''' <summary>
    ''' Created on first read and bound to this entity, so conditions from any later read of Where
    ''' go into the same Query.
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
    ''' Created on first read and bound to this entity, like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As Command
        ' Builds a parameterized INSERT that covers all ten columns in the order CreateParameters
        ' appends them.
        Dim cmd As Command = New CommandClass()
        Dim columns As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim values As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The parameters are appended before the loop below reads them; the column list and the
        ' placeholder list both come from that one ordered collection.
        Me.CreateParameters(cmd)

        Dim p As Parameter
        ' For each parameter this appends "[Column]," to the column list and "?," to the value
        ' list, so column n always lines up with placeholder n.
        For Each p In cmd.Parameters
            columns.Append("[")
            ' Strips the "@" prefix, so parameter @Obra_iep becomes column [Obra_iep].
            columns.Append(p.Name.Replace("@", ""))
            columns.Append("],")
            values.Append("?")
            values.Append(",")
        Next

        ' Each builder is cut to its length minus one to drop the final comma; with ten parameters
        ' this gives "([Num_iep],...,[Status_iep]) VALUES (?,?,?,?,?,?,?,?,?,?)". CreateParameters
        ' always appends ten, so there is always a comma to drop.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                         Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command
        ' The update command gets the same ten parameters as the insert command.
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        ' The UPDATE text is produced by the base class from the parameter collection; this class
        ' only supplies the ordered parameters.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim columns As StringBuilder = New StringBuilder

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the key parameter is attached, because the delete text refers to no other column.
        cmd.Parameters.Append(_InadimpRecup.Parameters.Num_iep)

        ' Starts the command text with the declaration generated from the command's own
        ' parameters, then the DELETE is appended to it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The WHERE predicate comes from the base class's primary-key helper, driven by
        ' GetPrimaryKeyFields.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' Fixed column order for insert and update; GetInsertCommand's "?" placeholders are
    ''' positional, so reordering these lines reorders the columns with them.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_InadimpRecup.Parameters.Num_iep)
        cmd.Parameters.Append(_InadimpRecup.Parameters.Empresa_iep)
        cmd.Parameters.Append(_InadimpRecup.Parameters.Obra_iep)
        cmd.Parameters.Append(_InadimpRecup.Parameters.NumVend_iep)
        cmd.Parameters.Append(_InadimpRecup.Parameters.NumParc_iep)
        cmd.Parameters.Append(_InadimpRecup.Parameters.TipoPrc_iep)
        cmd.Parameters.Append(_InadimpRecup.Parameters.NumParcGer_iep)
        cmd.Parameters.Append(_InadimpRecup.Parameters.DataCad_iep)
        cmd.Parameters.Append(_InadimpRecup.Parameters.UsrCad_iep)
        cmd.Parameters.Append(_InadimpRecup.Parameters.Status_iep)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Dim with upper bound 0 makes an array of one element: the key is the single column
        ' Num_iep.
        Dim _PrimaryKeyFields(0) As String
        _PrimaryKeyFields(0) = "Num_iep"
        Return _PrimaryKeyFields
    End Function


    ''' <summary>
    ''' Moves the cursor by stepping from the first row, so the cost grows with Index. Index 3
    ''' means Rewind and then three MoveNext calls, which lands on the fourth row (zero-based
    ''' index 3). Any Index at or above RowCount steps RowCount - 1 times from the start,
    ''' which reaches the last row. Zero or a negative Index stays on the first row.
    ''' </summary>
    Public Sub Item(Index As Integer)
        ' When RowCount is 0, every Index that is 0 or more falls into this branch: Rewind runs
        ' and the loop from 0 to -2 runs no times.
        If Index >= Me.RowCount Then
            Dim pos As Integer
            Me.Rewind()
            ' Runs RowCount - 1 times; for RowCount 5 that is four MoveNext calls, which reaches
            ' the fifth and last row.
            For pos = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        ' Only reached when Index is below RowCount, so RowCount is at least 1 here.
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If

        Me.Rewind()
        Dim pos1 As Integer
        ' Index - 1 as the upper bound gives exactly Index steps; Index 1 means one MoveNext,
        ' which reaches the second row.
        For pos1 = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub


    ''' <summary>
    ''' ADO parameter factories for each column. Each read calls CriaADODBAParameter again rather
    ''' than returning a stored instance. The size argument is 0 for fixed-width types and the
    ''' column width for VarChar.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Class Parameters
        Public Shared ReadOnly Property Num_iep() As UAUADODB.Parameter
            Get
                ' Every name carries an "@" prefix; GetInsertCommand and AddJoinCondition remove
                ' it to recover the column name.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_iep", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_iep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_iep", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_iep() As UAUADODB.Parameter
            Get
                ' Size 5 bounds the text sent for Obra_iep.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_iep", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumVend_iep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVend_iep", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumParc_iep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_iep", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoPrc_iep() As UAUADODB.Parameter
            Get
                ' Size 20 bounds the text sent for TipoPrc_iep.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPrc_iep", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property NumParcGer_iep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_iep", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_iep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_iep", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_iep() As UAUADODB.Parameter
            Get
                ' Size 8 bounds the text sent for UsrCad_iep.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_iep", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property Status_iep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_iep", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-exposed wrapper that returns each ColumnNames constant through an instance property,
    ''' because COM clients reach instance members rather than shared constants.
    ''' </summary>
    <ComClass()> _
    Public Class InadimpRecupColumnNames

        Public ReadOnly Property Num_iep() As String
            Get
                Return _InadimpRecup.ColumnNames.Num_iep
            End Get
        End Property
        Public ReadOnly Property Empresa_iep() As String
            Get
                Return _InadimpRecup.ColumnNames.Empresa_iep
            End Get
        End Property
        Public ReadOnly Property Obra_iep() As String
            Get
                Return _InadimpRecup.ColumnNames.Obra_iep
            End Get
        End Property
        Public ReadOnly Property NumVend_iep() As String
            Get
                Return _InadimpRecup.ColumnNames.NumVend_iep
            End Get
        End Property
        Public ReadOnly Property NumParc_iep() As String
            Get
                Return _InadimpRecup.ColumnNames.NumParc_iep
            End Get
        End Property
        Public ReadOnly Property TipoPrc_iep() As String
            Get
                Return _InadimpRecup.ColumnNames.TipoPrc_iep
            End Get
        End Property
        Public ReadOnly Property NumParcGer_iep() As String
            Get
                Return _InadimpRecup.ColumnNames.NumParcGer_iep
            End Get
        End Property
        Public ReadOnly Property DataCad_iep() As String
            Get
                Return _InadimpRecup.ColumnNames.DataCad_iep
            End Get
        End Property
        Public ReadOnly Property UsrCad_iep() As String
            Get
                Return _InadimpRecup.ColumnNames.UsrCad_iep
            End Get
        End Property
        Public ReadOnly Property Status_iep() As String
            Get
                Return _InadimpRecup.ColumnNames.Status_iep
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names as constants, each equal to its member name. They key the field lookups, the
    ''' null checks, the WHERE and aggregate parameters, and the join-condition dictionaries.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Class ColumnNames

        Public Const Num_iep As String = "Num_iep"

        Public Const Empresa_iep As String = "Empresa_iep"

        Public Const Obra_iep As String = "Obra_iep"

        Public Const NumVend_iep As String = "NumVend_iep"

        Public Const NumParc_iep As String = "NumParc_iep"

        Public Const TipoPrc_iep As String = "TipoPrc_iep"

        Public Const NumParcGer_iep As String = "NumParcGer_iep"

        Public Const DataCad_iep As String = "DataCad_iep"

        Public Const UsrCad_iep As String = "UsrCad_iep"

        Public Const Status_iep As String = "Status_iep"

    End Class

    ''' <summary>
    ''' Per-column Field slots, one for each of the ten columns, used only by the typed property
    ''' accessors.
    ''' </summary>
    Private Class MyFields
        Public Property Num_iep As Field
        Public Property Empresa_iep As Field
        Public Property Obra_iep As Field
        Public Property NumVend_iep As Field
        Public Property NumParc_iep As Field
        Public Property TipoPrc_iep As Field
        Public Property NumParcGer_iep As Field
        Public Property DataCad_iep As Field
        Public Property UsrCad_iep As Field
        Public Property Status_iep As Field
    End Class

    ''' <summary>
    ''' Constrói cláusulas WHERE que podem ser adicionados à Querys de consulta a tabela 'InadimpRecup'.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity so each condition can be added to that entity's Query under its
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' TearOff is created once per clause; its properties, unlike the cached ones below, add a
        ''' new condition on every read.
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

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_iep() As WhereParameter
                Get
                    ' Each read builds a new Equal condition on Num_iep and registers it with the
                    ' entity's Query, so two reads add two conditions on the column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_iep, Parameters.Num_iep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_iep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_iep, Parameters.Empresa_iep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_iep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_iep, Parameters.Obra_iep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_iep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_iep, Parameters.NumVend_iep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_iep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_iep, Parameters.NumParc_iep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPrc_iep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPrc_iep, Parameters.TipoPrc_iep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_iep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_iep, Parameters.NumParcGer_iep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_iep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_iep, Parameters.DataCad_iep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_iep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_iep, Parameters.UsrCad_iep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_iep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_iep, Parameters.Status_iep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read registers a condition through TearOff and caches it; later reads return
        ''' the same object, so the condition is registered only once until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_iep() As WhereParameter
            Get
                If _Num_iep_W Is Nothing Then
                    _Num_iep_W = TearOff.Num_iep
                End If
                Return _Num_iep_W
            End Get
        End Property

        Public ReadOnly Property Empresa_iep() As WhereParameter
            Get
                If _Empresa_iep_W Is Nothing Then
                    _Empresa_iep_W = TearOff.Empresa_iep
                End If
                Return _Empresa_iep_W
            End Get
        End Property

        Public ReadOnly Property Obra_iep() As WhereParameter
            Get
                If _Obra_iep_W Is Nothing Then
                    _Obra_iep_W = TearOff.Obra_iep
                End If
                Return _Obra_iep_W
            End Get
        End Property

        Public ReadOnly Property NumVend_iep() As WhereParameter
            Get
                If _NumVend_iep_W Is Nothing Then
                    _NumVend_iep_W = TearOff.NumVend_iep
                End If
                Return _NumVend_iep_W
            End Get
        End Property

        Public ReadOnly Property NumParc_iep() As WhereParameter
            Get
                If _NumParc_iep_W Is Nothing Then
                    _NumParc_iep_W = TearOff.NumParc_iep
                End If
                Return _NumParc_iep_W
            End Get
        End Property

        Public ReadOnly Property TipoPrc_iep() As WhereParameter
            Get
                If _TipoPrc_iep_W Is Nothing Then
                    _TipoPrc_iep_W = TearOff.TipoPrc_iep
                End If
                Return _TipoPrc_iep_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_iep() As WhereParameter
            Get
                If _NumParcGer_iep_W Is Nothing Then
                    _NumParcGer_iep_W = TearOff.NumParcGer_iep
                End If
                Return _NumParcGer_iep_W
            End Get
        End Property

        Public ReadOnly Property DataCad_iep() As WhereParameter
            Get
                If _DataCad_iep_W Is Nothing Then
                    _DataCad_iep_W = TearOff.DataCad_iep
                End If
                Return _DataCad_iep_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_iep() As WhereParameter
            Get
                If _UsrCad_iep_W Is Nothing Then
                    _UsrCad_iep_W = TearOff.UsrCad_iep
                End If
                Return _UsrCad_iep_W
            End Get
        End Property

        Public ReadOnly Property Status_iep() As WhereParameter
            Get
                If _Status_iep_W Is Nothing Then
                    _Status_iep_W = TearOff.Status_iep
                End If
                Return _Status_iep_W
            End Get
        End Property

        Private _Num_iep_W As WhereParameter = Nothing
        Private _Empresa_iep_W As WhereParameter = Nothing
        Private _Obra_iep_W As WhereParameter = Nothing
        Private _NumVend_iep_W As WhereParameter = Nothing
        Private _NumParc_iep_W As WhereParameter = Nothing
        Private _TipoPrc_iep_W As WhereParameter = Nothing
        Private _NumParcGer_iep_W As WhereParameter = Nothing
        Private _DataCad_iep_W As WhereParameter = Nothing
        Private _UsrCad_iep_W As WhereParameter = Nothing
        Private _Status_iep_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached conditions and removes the registered ones from the Query. Both steps
        ''' are needed: clearing only the cache would leave the old conditions in the Query, and
        ''' later reads would add duplicates.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Num_iep_W = Nothing
            Me._Empresa_iep_W = Nothing
            Me._Obra_iep_W = Nothing
            Me._NumVend_iep_W = Nothing
            Me._NumParc_iep_W = Nothing
            Me._TipoPrc_iep_W = Nothing
            Me._NumParcGer_iep_W = Nothing
            Me._DataCad_iep_W = Nothing
            Me._UsrCad_iep_W = Nothing
            Me._Status_iep_W = Nothing
            ' Without this flush the next query would still carry the conditions set before the
            ' reset.
            Me._entity.Query.FlushWhereParameters()

        End Sub


        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Constrói cláusulas que podem ser adicionadas à instrução WHERE de querys agregadas as quais são executadas na tabela 'InadimpRecup'.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Class AggregateClause

        ''' <summary>
        ''' Keeps the owning entity so aggregate parameters go into its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause; its properties add a new aggregate parameter on every read.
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

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_iep() As AggregateParameter
                Get
                    ' Builds an aggregate parameter for Num_iep from the column name and its
                    ' Parameter and adds it to the Query; unlike WHERE parameters, no QuerySource
                    ' is passed.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_iep, Parameters.Num_iep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_iep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_iep, Parameters.Empresa_iep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_iep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_iep, Parameters.Obra_iep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_iep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_iep, Parameters.NumVend_iep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_iep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_iep, Parameters.NumParc_iep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPrc_iep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPrc_iep, Parameters.TipoPrc_iep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_iep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_iep, Parameters.NumParcGer_iep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_iep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_iep, Parameters.DataCad_iep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_iep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_iep, Parameters.UsrCad_iep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_iep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_iep, Parameters.Status_iep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class


        ''' <summary>
        ''' Cached access: the first read registers through TearOff, later reads return the same
        ''' parameter until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_iep() As AggregateParameter
            Get
                If _Num_iep_W Is Nothing Then
                    _Num_iep_W = TearOff.Num_iep
                End If
                Return _Num_iep_W
            End Get
        End Property

        Public ReadOnly Property Empresa_iep() As AggregateParameter
            Get
                If _Empresa_iep_W Is Nothing Then
                    _Empresa_iep_W = TearOff.Empresa_iep
                End If
                Return _Empresa_iep_W
            End Get
        End Property

        Public ReadOnly Property Obra_iep() As AggregateParameter
            Get
                If _Obra_iep_W Is Nothing Then
                    _Obra_iep_W = TearOff.Obra_iep
                End If
                Return _Obra_iep_W
            End Get
        End Property

        Public ReadOnly Property NumVend_iep() As AggregateParameter
            Get
                If _NumVend_iep_W Is Nothing Then
                    _NumVend_iep_W = TearOff.NumVend_iep
                End If
                Return _NumVend_iep_W
            End Get
        End Property

        Public ReadOnly Property NumParc_iep() As AggregateParameter
            Get
                If _NumParc_iep_W Is Nothing Then
                    _NumParc_iep_W = TearOff.NumParc_iep
                End If
                Return _NumParc_iep_W
            End Get
        End Property

        Public ReadOnly Property TipoPrc_iep() As AggregateParameter
            Get
                If _TipoPrc_iep_W Is Nothing Then
                    _TipoPrc_iep_W = TearOff.TipoPrc_iep
                End If
                Return _TipoPrc_iep_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_iep() As AggregateParameter
            Get
                If _NumParcGer_iep_W Is Nothing Then
                    _NumParcGer_iep_W = TearOff.NumParcGer_iep
                End If
                Return _NumParcGer_iep_W
            End Get
        End Property

        Public ReadOnly Property DataCad_iep() As AggregateParameter
            Get
                If _DataCad_iep_W Is Nothing Then
                    _DataCad_iep_W = TearOff.DataCad_iep
                End If
                Return _DataCad_iep_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_iep() As AggregateParameter
            Get
                If _UsrCad_iep_W Is Nothing Then
                    _UsrCad_iep_W = TearOff.UsrCad_iep
                End If
                Return _UsrCad_iep_W
            End Get
        End Property

        Public ReadOnly Property Status_iep() As AggregateParameter
            Get
                If _Status_iep_W Is Nothing Then
                    _Status_iep_W = TearOff.Status_iep
                End If
                Return _Status_iep_W
            End Get
        End Property

        Private _Num_iep_W As AggregateParameter = Nothing
        Private _Empresa_iep_W As AggregateParameter = Nothing
        Private _Obra_iep_W As AggregateParameter = Nothing
        Private _NumVend_iep_W As AggregateParameter = Nothing
        Private _NumParc_iep_W As AggregateParameter = Nothing
        Private _TipoPrc_iep_W As AggregateParameter = Nothing
        Private _NumParcGer_iep_W As AggregateParameter = Nothing
        Private _DataCad_iep_W As AggregateParameter = Nothing
        Private _UsrCad_iep_W As AggregateParameter = Nothing
        Private _Status_iep_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the Query, so a new set of
        ''' aggregates starts empty.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Num_iep_W = Nothing
            Me._Empresa_iep_W = Nothing
            Me._Obra_iep_W = Nothing
            Me._NumVend_iep_W = Nothing
            Me._NumParc_iep_W = Nothing
            Me._TipoPrc_iep_W = Nothing
            Me._NumParcGer_iep_W = Nothing
            Me._DataCad_iep_W = Nothing
            Me._UsrCad_iep_W = Nothing
            Me._Status_iep_W = Nothing
            ' Removes the registered aggregates from the Query; clearing only the cache would
            ' leave them in the next query.
            Me._entity.Query.FlushAggregateParameters()

        End Sub


        Private _entity As BusinessEntity
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Class JoinClause

        ''' <summary>
        ''' Wraps one JoinParameter from the Query's join list; all conditions and result columns
        ''' are kept in that JoinParameter, not in this wrapper.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off works directly on the same JoinParameter, so conditions it adds go into
        ''' that parameter's JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Asks the join to return ColumnName from the joined table as part of the result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes every result column that AddResultColumn added.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition dictionary and also clears the cached conditions, so later
        ''' property reads create new entries instead of returning ones no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_iep_J = Nothing
            _Empresa_iep_J = Nothing
            _Obra_iep_J = Nothing
            _NumVend_iep_J = Nothing
            _NumParc_iep_J = Nothing
            _TipoPrc_iep_J = Nothing
            _NumParcGer_iep_J = Nothing
            _DataCad_iep_J = Nothing
            _UsrCad_iep_J = Nothing
            _Status_iep_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a condition keyed by column text, or returns the existing one with that key. A
        ''' condition that already exists keeps its first Operand; a different Operand on a later
        ''' call is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _InadimpRecup.JoinClause, _
                          ByVal ColumnParameter As UAUADODB.Parameter, _
                          Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal _
                          ) As Talledex.UAU.DAL.JoinCondition

            Dim paramName As String
            ' With no source clause the key is the bare column name; Parameters.Obra_iep gives
            ' "Obra_iep".
            If FromJoinClause Is Nothing Then
                paramName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the key is qualified by that clause's alias; alias B and
                ' @Obra_iep give "[B].[Obra_iep]", so the same column from different aliases gets
                ' separate conditions.
                paramName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim join As JoinCondition
            ' Keying by this text prevents duplicates: a second call with the same column and
            ' alias returns the stored condition.
            If _joinparameter.JoinConditions.ContainsKey(paramName) Then
                join = _joinparameter.JoinConditions(paramName)
            Else
                ' New conditions get an empty third argument and Nothing as the table name, unlike
                ' the tear-off properties, which pass "InadimpRecup".
                join = New JoinCondition(paramName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join)
            End If

            Return join
        End Function

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Operates directly on the JoinParameter's dictionary, so conditions persist even when
            ''' the JoinClause wrapper is rebuilt.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_iep() As JoinCondition
                Get
                    Dim join As JoinCondition
                    ' Looks up by the bare column name, the same key AddJoinCondition uses when no
                    ' source clause is given, so both paths share one entry for a column.
                    If _clause.JoinConditions.ContainsKey(_InadimpRecup.ColumnNames.Num_iep) Then
                        join = _clause.JoinConditions(_InadimpRecup.ColumnNames.Num_iep)
                    Else
                        ' A new condition defaults to Equal and names the table InadimpRecup; it
                        ' is stored before it is returned, so the next lookup finds it.
                        join = New JoinCondition(_InadimpRecup.ColumnNames.Num_iep, _InadimpRecup.Parameters.Num_iep, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpRecup")
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property

            Public ReadOnly Property Empresa_iep() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_InadimpRecup.ColumnNames.Empresa_iep) Then
                        join = _clause.JoinConditions(_InadimpRecup.ColumnNames.Empresa_iep)
                    Else
                        join = New JoinCondition(_InadimpRecup.ColumnNames.Empresa_iep, _InadimpRecup.Parameters.Empresa_iep, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpRecup")
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property

            Public ReadOnly Property Obra_iep() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_InadimpRecup.ColumnNames.Obra_iep) Then
                        join = _clause.JoinConditions(_InadimpRecup.ColumnNames.Obra_iep)
                    Else
                        join = New JoinCondition(_InadimpRecup.ColumnNames.Obra_iep, _InadimpRecup.Parameters.Obra_iep, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpRecup")
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property

            Public ReadOnly Property NumVend_iep() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_InadimpRecup.ColumnNames.NumVend_iep) Then
                        join = _clause.JoinConditions(_InadimpRecup.ColumnNames.NumVend_iep)
                    Else
                        join = New JoinCondition(_InadimpRecup.ColumnNames.NumVend_iep, _InadimpRecup.Parameters.NumVend_iep, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpRecup")
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property

            Public ReadOnly Property NumParc_iep() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_InadimpRecup.ColumnNames.NumParc_iep) Then
                        join = _clause.JoinConditions(_InadimpRecup.ColumnNames.NumParc_iep)
                    Else
                        join = New JoinCondition(_InadimpRecup.ColumnNames.NumParc_iep, _InadimpRecup.Parameters.NumParc_iep, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpRecup")
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property

            Public ReadOnly Property TipoPrc_iep() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_InadimpRecup.ColumnNames.TipoPrc_iep) Then
                        join = _clause.JoinConditions(_InadimpRecup.ColumnNames.TipoPrc_iep)
                    Else
                        join = New JoinCondition(_InadimpRecup.ColumnNames.TipoPrc_iep, _InadimpRecup.Parameters.TipoPrc_iep, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpRecup")
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property

            Public ReadOnly Property NumParcGer_iep() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_InadimpRecup.ColumnNames.NumParcGer_iep) Then
                        join = _clause.JoinConditions(_InadimpRecup.ColumnNames.NumParcGer_iep)
                    Else
                        join = New JoinCondition(_InadimpRecup.ColumnNames.NumParcGer_iep, _InadimpRecup.Parameters.NumParcGer_iep, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpRecup")
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property

            Public ReadOnly Property DataCad_iep() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_InadimpRecup.ColumnNames.DataCad_iep) Then
                        join = _clause.JoinConditions(_InadimpRecup.ColumnNames.DataCad_iep)
                    Else
                        join = New JoinCondition(_InadimpRecup.ColumnNames.DataCad_iep, _InadimpRecup.Parameters.DataCad_iep, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpRecup")
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property

            Public ReadOnly Property UsrCad_iep() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_InadimpRecup.ColumnNames.UsrCad_iep) Then
                        join = _clause.JoinConditions(_InadimpRecup.ColumnNames.UsrCad_iep)
                    Else
                        join = New JoinCondition(_InadimpRecup.ColumnNames.UsrCad_iep, _InadimpRecup.Parameters.UsrCad_iep, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpRecup")
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property

            Public ReadOnly Property Status_iep() As JoinCondition
                Get
                    Dim join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_InadimpRecup.ColumnNames.Status_iep) Then
                        join = _clause.JoinConditions(_InadimpRecup.ColumnNames.Status_iep)
                    Else
                        join = New JoinCondition(_InadimpRecup.ColumnNames.Status_iep, _InadimpRecup.Parameters.Status_iep, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpRecup")
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property


            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class

#Region "TearOffJoinParameter"

        ''' <summary>
        ''' Per-wrapper caches of the tear-off results; ClearJoinConditions resets them along with
        ''' the dictionary.
        ''' </summary>
        Private _Num_iep_J As JoinCondition = Nothing
        Private _Empresa_iep_J As JoinCondition = Nothing
        Private _Obra_iep_J As JoinCondition = Nothing
        Private _NumVend_iep_J As JoinCondition = Nothing
        Private _NumParc_iep_J As JoinCondition = Nothing
        Private _TipoPrc_iep_J As JoinCondition = Nothing
        Private _NumParcGer_iep_J As JoinCondition = Nothing
        Private _DataCad_iep_J As JoinCondition = Nothing
        Private _UsrCad_iep_J As JoinCondition = Nothing
        Private _Status_iep_J As JoinCondition = Nothing

#End Region

        ''' <summary>
        ''' The first read fetches or creates the condition through TearOff; later reads on the same
        ''' wrapper return the cached object.
        ''' </summary>
        Public ReadOnly Property Num_iep() As JoinCondition
            Get
                If _Num_iep_J Is Nothing Then
                    _Num_iep_J = TearOff.Num_iep
                End If

                Return _Num_iep_J
            End Get
        End Property

        Public ReadOnly Property Empresa_iep() As JoinCondition
            Get
                If _Empresa_iep_J Is Nothing Then
                    _Empresa_iep_J = TearOff.Empresa_iep
                End If

                Return _Empresa_iep_J
            End Get
        End Property

        Public ReadOnly Property Obra_iep() As JoinCondition
            Get
                If _Obra_iep_J Is Nothing Then
                    _Obra_iep_J = TearOff.Obra_iep
                End If

                Return _Obra_iep_J
            End Get
        End Property

        Public ReadOnly Property NumVend_iep() As JoinCondition
            Get
                If _NumVend_iep_J Is Nothing Then
                    _NumVend_iep_J = TearOff.NumVend_iep
                End If

                Return _NumVend_iep_J
            End Get
        End Property

        Public ReadOnly Property NumParc_iep() As JoinCondition
            Get
                If _NumParc_iep_J Is Nothing Then
                    _NumParc_iep_J = TearOff.NumParc_iep
                End If

                Return _NumParc_iep_J
            End Get
        End Property

        Public ReadOnly Property TipoPrc_iep() As JoinCondition
            Get
                If _TipoPrc_iep_J Is Nothing Then
                    _TipoPrc_iep_J = TearOff.TipoPrc_iep
                End If

                Return _TipoPrc_iep_J
            End Get
        End Property

        Public ReadOnly Property NumParcGer_iep() As JoinCondition
            Get
                If _NumParcGer_iep_J Is Nothing Then
                    _NumParcGer_iep_J = TearOff.NumParcGer_iep
                End If

                Return _NumParcGer_iep_J
            End Get
        End Property

        Public ReadOnly Property DataCad_iep() As JoinCondition
            Get
                If _DataCad_iep_J Is Nothing Then
                    _DataCad_iep_J = TearOff.DataCad_iep
                End If

                Return _DataCad_iep_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_iep() As JoinCondition
            Get
                If _UsrCad_iep_J Is Nothing Then
                    _UsrCad_iep_J = TearOff.UsrCad_iep
                End If

                Return _UsrCad_iep_J
            End Get
        End Property

        Public ReadOnly Property Status_iep() As JoinCondition
            Get
                If _Status_iep_J Is Nothing Then
                    _Status_iep_J = TearOff.Status_iep
                End If

                Return _Status_iep_J
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Join list that hands out JoinClause wrappers keyed by the joined table's alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check the result
        ''' before using it.
        ''' </summary>
        Public Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Each lookup builds a new wrapper, so the wrapper's caches start empty, but
                    ' the conditions stay in the underlying JoinParameter and are found again by
                    ' key.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Created on the first read of Joins and registered with the Query at that moment.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Retorna um objeto para construir os JOINs.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' SetJoins runs only once, when the proxy is created, so the Query always holds the
            ' same list that callers add to.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property


#Region "InsertAll"

    ''' <summary>
    ''' Single validation entry point for AddNew, Insert and Alter; it currently runs only the
    ''' not-null checks, and the catch rethrows the original exception.
    ''' </summary>
    Private Sub ValidaDados(objInadimpRecupInfo As InadimpRecupInfo)
        Try
            Me.ValidaDadosNotNull(objInadimpRecupInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_iep As Int32)
    End Sub

    ''' <summary>
    ''' Collects the name of every required field that is missing, in a fixed order, and throws once
    ''' with the whole list.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objInadimpRecupInfo As InadimpRecupInfo)
        Dim sError As String = ""
        Try
            ' Only the string fields are tested for Nothing; an empty string passes this check.
            If objInadimpRecupInfo.Obra_iep Is Nothing Then sError = sError & "Obra_iep,"
            If objInadimpRecupInfo.TipoPrc_iep Is Nothing Then sError = sError & "TipoPrc_iep,"
            ' A DataCad_iep equal to the midnight value produced by this CDate call is treated as
            ' missing, along with the null strings.
            If objInadimpRecupInfo.DataCad_iep = CDate("#12:00:00 AM#") Then sError = sError & "DataCad_iep,"
            If objInadimpRecupInfo.UsrCad_iep Is Nothing Then sError = sError & "UsrCad_iep,"
            ' With Obra_iep and UsrCad_iep both Nothing, sError is "Obra_iep,UsrCad_iep,"
            ' (trailing comma kept), and that text goes into ExceptionValoresInvalidos.
            If sError <> "" Then Throw New ExceptionValoresInvalidos("", sError)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Upsert into the loaded rows: if a row with the same key is already loaded it becomes current
    ''' and is overwritten; otherwise a new row is added. The values are then copied from the Info
    ''' object.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objInadimpRecupInfo As InadimpRecupInfo)
        Try
            Me.ValidaDados(objInadimpRecupInfo)
            ' FindByPrimaryKey is only attempted when rows are loaded; with no rows a new row is
            ' added directly.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objInadimpRecupInfo)
                ' EOF after the search means no loaded row has this key, so a new row is added.
                ' Otherwise the found row stays current and the assignments below replace its
                ' values.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key is assigned again even when the row was found by it; the order of these
            ' assignments does not matter, since each one writes a separate column.
            Num_iep = objInadimpRecupInfo.Num_iep
            Empresa_iep = objInadimpRecupInfo.Empresa_iep
            Obra_iep = objInadimpRecupInfo.Obra_iep
            NumVend_iep = objInadimpRecupInfo.NumVend_iep
            NumParc_iep = objInadimpRecupInfo.NumParc_iep
            TipoPrc_iep = objInadimpRecupInfo.TipoPrc_iep
            NumParcGer_iep = objInadimpRecupInfo.NumParcGer_iep
            DataCad_iep = objInadimpRecupInfo.DataCad_iep
            UsrCad_iep = objInadimpRecupInfo.UsrCad_iep
            ' A null Status_iep in the Info object stays null in the row instead of being written
            ' as the typed property's value.
            If objInadimpRecupInfo.IsColumnNull(objInadimpRecupInfo.ColumnNames().Status_iep) Then
                MyBase.SetColumnNull(objInadimpRecupInfo.ColumnNames().Status_iep)
            Else
                Status_iep = objInadimpRecupInfo.Status_iep
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then hands the Info object to the base insert; the rows loaded here are not
    ''' changed by this method.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objInadimpRecupInfo As InadimpRecupInfo)
        Try
            Me.ValidaDados(objInadimpRecupInfo)
            MyBase.Insert(objInadimpRecupInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then hands the Info object to the base update.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objInadimpRecupInfo As InadimpRecupInfo)
        Try
            Me.ValidaDados(objInadimpRecupInfo)
            MyBase.Alter(objInadimpRecupInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info object holding only the key and calls the Info overload, so both delete paths
    ''' follow the same steps.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_iep As Int32)
        Try
            Me.ValidaDELETE(Num_iep)
            Dim objInadimpRecupInfo As InadimpRecupInfo = New InadimpRecupInfo()
            objInadimpRecupInfo.Num_iep = Num_iep
            Me.Delete(objInadimpRecupInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row in the database and then removes the matching row from the rows already
    ''' loaded, so the local copy matches the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objInadimpRecupInfo As InadimpRecupInfo)
        Dim _object As New InadimpRecup()
        Try
            Me.ValidaDELETE(objInadimpRecupInfo.Num_iep)
            ' The base class performs the actual delete using the Info object; the local cleanup
            ' below only runs if this does not throw.
            MyBase.Delete(objInadimpRecupInfo)
            ' With no rows loaded there is nothing local to remove, and the cursor position is not
            ' touched.
            If MyBase.RowCount <> 0 Then
                ' The search below moves the cursor and may change the filter, so the position and
                ' filter are saved first and restored afterwards.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As InadimpRecupInfo = New InadimpRecupInfo()
                objInfo.Num_iep = objInadimpRecupInfo.Num_iep

                ' The search uses a new Info object that holds only the key, so only Num_iep
                ' decides which loaded row matches.
                MyBase.FindByPrimaryKey(objInfo)
                If Not Me.DefaultView.EOF Then
                    ' Marks only the current (matched) row as deleted in the local view.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Accepts only that row's change, so the local deletion is not sent again as a
                    ' pending change.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Puts back the cursor and filter saved before the search, whether or not a row
                ' was removed.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new InadimpRecupInfo; it is the counterpart of
    ''' AddNew(InadimpRecupInfo), which copies the other way.
    ''' </summary>
    Public Function GetInfoData() As InadimpRecupInfo
        Dim objInadimpRecupInfo As InadimpRecupInfo = New InadimpRecupInfo()

        ' Fields are copied unless EOF or BOF is true, which is the case when there is no
        ' current row. Then a blank InadimpRecupInfo is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objInadimpRecupInfo.Num_iep = Num_iep
            objInadimpRecupInfo.Empresa_iep = Empresa_iep
            objInadimpRecupInfo.Obra_iep = Obra_iep
            objInadimpRecupInfo.NumVend_iep = NumVend_iep
            objInadimpRecupInfo.NumParc_iep = NumParc_iep
            objInadimpRecupInfo.TipoPrc_iep = TipoPrc_iep
            objInadimpRecupInfo.NumParcGer_iep = NumParcGer_iep
            objInadimpRecupInfo.DataCad_iep = DataCad_iep
            objInadimpRecupInfo.UsrCad_iep = UsrCad_iep
            ' Status_iep is copied only when it is not null, so a null column leaves the Info
            ' object's default value in that field.
            If Not MyBase.IsColumnNull("Status_iep") Then
                objInadimpRecupInfo.Status_iep = Status_iep
            End If

        End If
        Return objInadimpRecupInfo
    End Function

#End Region

End Class
