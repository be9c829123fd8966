' Maps the VinculoNotaVendaParcelaHist table onto an ADO-recordset entity derived from
' SqlClientEntity. Typed and string-form properties read and write the current row, and LoadAll
' and LoadByPrimaryKey fill the recordset from SQL text. The overridden GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand give the base class UAUADODB commands whose positional
' parameters come from the nested Parameters class, in the order set by CreateParameters. The
' info-based AddNew, Insert, Alter and Delete validate required fields first, then keep the loaded
' rows in step with the change. Where, Aggregate and Joins are created lazily per entity and
' register conditions on the shared Query object, so the order of their use and resets decides
' what the next dynamic query holds.
Imports System.Security.Permissions
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract base for the entity; the concrete VinculoNotaVendaParcelaHist class, which Delete
''' instantiates, derives from it. All column names, parameter shapes and SQL text for this table
''' are defined here.
''' </summary>
Public MustInherit Class _VinculoNotaVendaParcelaHist
    Inherits SqlClientEntity

    ''' <summary>
    ''' Every SQL string built below reads QuerySource, and so does each where-parameter
    ''' registration in TearOffWhereParameter. Setting it in the constructor means it is in place
    ''' before any load, command build or query-clause access.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "VinculoNotaVendaParcelaHist"
    End Sub

    ''' <summary>
    ''' Passes straight to the base AddNew with no extra work. The info-based overload further down
    ''' calls MyBase.AddNew itself rather than this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Builds an unfiltered SELECT of every column and row, using QuerySource without brackets, and
    ''' returns whatever Boolean LoadFromSql reports. No parameters are passed, so the statement has
    ''' no declaration prefix, unlike LoadByPrimaryKey.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function

    ''' <summary>
    ''' Loads a single row of via the primary key
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_vnvp As Integer) As Boolean
        ' The ListDictionary is keyed by the ADO Parameter object and holds its value. The same
        ' dictionary feeds both the declaration prefix and LoadFromSql, so the key value added
        ' here reaches both the declared variable and the executed query.
        Dim parms As ListDictionary = New ListDictionary
        Dim wherePrimaryKey As String = ""

        parms.Add(_VinculoNotaVendaParcelaHist.Parameters.Num_vnvp, Num_vnvp)
        'INCLUIR DECLARAÇÃO
        Dim cmdCriaDeclaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' wherePrimaryKey is still empty when this line runs, so sqlSelect ends with " WHERE " and
        ' the key condition is only joined on at the return. The final text is the declaration,
        ' then SELECT * FROM [VinculoNotaVendaParcelaHist] WHERE, then the text from
        ' GetWherePrimaryKey.
        Dim sqlSelect As String = cmdCriaDeclaracao & "SELECT * FROM [" + Me.QuerySource + "]" + " WHERE " + wherePrimaryKey
        ' The GetPrimaryKeyFields override in this class names Num_vnvp as the only key column.
        ' Any condition this returns must use the @Num_vnvp parameter declared by the prefix
        ' above.
        wherePrimaryKey = Me.GetWherePrimaryKey()

        ' Concatenating here completes the WHERE clause begun on sqlSelect. parms is passed along
        ' so the value given as Num_vnvp is bound when LoadFromSql runs the batch.
        Return Me.LoadFromSql(sqlSelect + wherePrimaryKey, parms)

    End Function

    ''' <summary>
    ''' Hands out a VinculoNotaVendaParcelaHistColumnNames object for COM callers, which cannot
    ''' reach the Const fields of ColumnNames.
    ''' </summary>
    Public Function ColumnNamesCOM() As VinculoNotaVendaParcelaHistColumnNames
        ' A VB Static local in an instance method lives once per entity object. Each entity
        ' therefore builds its column-name object on the first call and returns that same object
        ' on every later call.
        Static columnNamesInstance As VinculoNotaVendaParcelaHistColumnNames

        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New VinculoNotaVendaParcelaHistColumnNames
        End If

        Return columnNamesInstance

    End Function

    ''' <summary>
    ''' Each typed accessor passes both the field slot held in the private MyFields instance and the
    ''' column-name constant to the base GetField, then converts through GetInteger or SetInteger.
    ''' The same pattern repeats for every column below, with GetString, GetShort or GetDateTime
    ''' matching the type declared for that column in the Parameters class.
    ''' </summary>
    Public Overridable Property Num_vnvp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_vnvp, ColumnNames.Num_vnvp))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_vnvp, ColumnNames.Num_vnvp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column; Parameters declares it as SqlDbType.Int. Its value is copied to and from the
    ''' info object in AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property NumVhist_vnvp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVhist_vnvp, ColumnNames.NumVhist_vnvp))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVhist_vnvp, ColumnNames.NumVhist_vnvp), Value)
        End Set
    End Property

    Public Overridable Property NumParc_vnvp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_vnvp, ColumnNames.NumParc_vnvp))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumParc_vnvp, ColumnNames.NumParc_vnvp), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column that Parameters declares as VarChar of size 3. ValidaDadosNotNull rejects an
    ''' info object whose TipoParc_vnvp is Nothing, so inserts and updates through the info methods
    ''' always carry a value.
    ''' </summary>
    Public Overridable Property TipoParc_vnvp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoParc_vnvp, ColumnNames.TipoParc_vnvp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoParc_vnvp, ColumnNames.TipoParc_vnvp), Value)
        End Set
    End Property

    Public Overridable Property NumParcGer_vnvp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_vnvp, ColumnNames.NumParcGer_vnvp))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_vnvp, ColumnNames.NumParcGer_vnvp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Declared Short to match the SmallInt parameter. A value written here must fit the 16-bit
    ''' range, since the setter takes a Short.
    ''' </summary>
    Public Overridable Property Empresa_vnvp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vnvp, ColumnNames.Empresa_vnvp))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_vnvp, ColumnNames.Empresa_vnvp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Parameters declares this as VarChar of size 5. It is one of the string fields that
    ''' ValidaDadosNotNull requires to be non-Nothing.
    ''' </summary>
    Public Overridable Property ObraVend_vnvp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraVend_vnvp, ColumnNames.ObraVend_vnvp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraVend_vnvp, ColumnNames.ObraVend_vnvp), Value)
        End Set
    End Property

    Public Overridable Property NumVend_vnvp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_vnvp, ColumnNames.NumVend_vnvp))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVend_vnvp, ColumnNames.NumVend_vnvp), Value)
        End Set
    End Property

    Public Overridable Property NumNF_vnvp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumNF_vnvp, ColumnNames.NumNF_vnvp))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumNF_vnvp, ColumnNames.NumNF_vnvp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Parameters declares this as VarChar of size 8. ValidaDadosNotNull also requires it, so every
    ''' validated write supplies it.
    ''' </summary>
    Public Overridable Property UsrCad_vnvp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_vnvp, ColumnNames.UsrCad_vnvp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_vnvp, ColumnNames.UsrCad_vnvp), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column bound as SqlDbType.DateTime. ValidaDadosNotNull treats one specific midnight
    ''' value as not supplied, so a row written through the info methods needs a real date here.
    ''' </summary>
    Public Overridable Property DataCad_vnvp() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_vnvp, ColumnNames.DataCad_vnvp))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_vnvp, ColumnNames.DataCad_vnvp), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties give a text view of each column in which database NULL and the empty
    ''' string stand for each other. For example, a NULL Num_vnvp reads back as "", and writing ""
    ''' sets the column to NULL instead of converting a number.
    ''' </summary>
    Public Overridable Property s_Num_vnvp() As String
        Get
            ' Checking IsColumnNull first keeps the typed getter from being asked to convert a
            ' NULL value. A NULL column returns "" rather than a formatted number.
            If MyBase.IsColumnNull(ColumnNames.Num_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_vnvp, ColumnNames.Num_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's string = operator treats Nothing as equal to an empty string, so assigning
            ' either Nothing or "" takes this branch and stores NULL.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_vnvp)
            Else
                ' Non-empty text is converted by SetIntegerAsString and then written through the
                ' typed Num_vnvp property, so both write paths end in the same SetInteger call.
                ' For example, "42" stores 42.
                Me.Num_vnvp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-to-empty rule as s_Num_vnvp, applied to NumVhist_vnvp. Any non-empty text is
    ''' parsed as an integer before it is stored.
    ''' </summary>
    Public Overridable Property s_NumVhist_vnvp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumVhist_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVhist_vnvp, ColumnNames.NumVhist_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumVhist_vnvp)
            Else
                Me.NumVhist_vnvp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-to-empty rule, applied to NumParc_vnvp. Writing "3" stores 3; writing "" stores
    ''' NULL.
    ''' </summary>
    Public Overridable Property s_NumParc_vnvp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumParc_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_vnvp, ColumnNames.NumParc_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumParc_vnvp)
            Else
                Me.NumParc_vnvp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a string column this view differs from TipoParc_vnvp itself. Writing "" here stores NULL
    ''' rather than an empty string, so a caller that needs a stored empty value must use the typed
    ''' property.
    ''' </summary>
    Public Overridable Property s_TipoParc_vnvp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoParc_vnvp) Then
                Return String.Empty
            Else
                ' GetStringAsString reads the field's text; the NULL case never reaches it because
                ' of the check above.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoParc_vnvp, ColumnNames.TipoParc_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoParc_vnvp)
            Else
                Me.TipoParc_vnvp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-to-empty rule, applied to NumParcGer_vnvp. The text is converted as an Integer,
    ''' matching its Int parameter.
    ''' </summary>
    Public Overridable Property s_NumParcGer_vnvp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumParcGer_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_vnvp, ColumnNames.NumParcGer_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumParcGer_vnvp)
            Else
                Me.NumParcGer_vnvp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of the SmallInt column. Non-empty input goes through SetShortAsString and then the
    ''' Short-typed setter, so it has to parse as a 16-bit value.
    ''' </summary>
    Public Overridable Property s_Empresa_vnvp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vnvp, ColumnNames.Empresa_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_vnvp)
            Else
                Me.Empresa_vnvp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with s_TipoParc_vnvp, an empty string written here becomes NULL instead of an empty
    ''' ObraVend_vnvp value.
    ''' </summary>
    Public Overridable Property s_ObraVend_vnvp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ObraVend_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraVend_vnvp, ColumnNames.ObraVend_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ObraVend_vnvp)
            Else
                Me.ObraVend_vnvp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-to-empty rule, applied to NumVend_vnvp.
    ''' </summary>
    Public Overridable Property s_NumVend_vnvp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumVend_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_vnvp, ColumnNames.NumVend_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumVend_vnvp)
            Else
                Me.NumVend_vnvp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-to-empty rule, applied to NumNF_vnvp.
    ''' </summary>
    Public Overridable Property s_NumNF_vnvp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumNF_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNF_vnvp, ColumnNames.NumNF_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumNF_vnvp)
            Else
                Me.NumNF_vnvp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string written here stores NULL. ValidaDadosNotNull only checks the info object for
    ''' Nothing, not this entity's column, so a NULL set this way bypasses that check.
    ''' </summary>
    Public Overridable Property s_UsrCad_vnvp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_vnvp, ColumnNames.UsrCad_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_vnvp)
            Else
                Me.UsrCad_vnvp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date is formatted by GetDateTimeAsString and parsed back by SetDateTimeAsString. Text
    ''' read from here and written back is handled by that pair of base methods, and "" maps to
    ''' NULL.
    ''' </summary>
    Public Overridable Property s_DataCad_vnvp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_vnvp, ColumnNames.DataCad_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_vnvp)
            Else
                Me.DataCad_vnvp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on first access and cached in _whereClause, so every later access returns the same
    ''' WhereClause. Its per-column parameters stay registered on Query until WhereClauseReset runs.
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
    ''' Created on first access and cached in _aggregateClause. Like Where, it accumulates
    ''' parameters on the shared Query object until AggregateClauseReset runs.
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
    ''' Builds an INSERT that leaves out the identity column and reads the generated key back
    ''' through an output parameter in the same batch.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        ' A new Command is built on every call, so changes such as the output direction set below
        ' never carry over between inserts.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim cmdText As New System.Text.StringBuilder()
        Dim fields As New System.Text.StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters appends ten data parameters and then Num_vnvp, so the positional ?
        ' markers written below line up with that order.
        CreateParameters(cmd)

        ' Quitar a coluna PrimaryKey que é IDENTITY 
        Dim obj As Parameter
        ' Walks the parameters in append order and skips Num_vnvp, because the server assigns that
        ' value. Each remaining name loses its @ to become a bracketed column, and each gets one ?
        ' marker. That gives ten columns and ten markers, each list ending in a comma that is
        ' trimmed later.
        For Each obj In cmd.Parameters
            If obj.Name <> Parameters.Num_vnvp.Name Then
                cmdText.Append("[")
                cmdText.Append(obj.Name.Replace("@", ""))
                cmdText.Append("],")

                fields.Append("?,")


            End If
        Next

        Dim p_Num_vnvp As ParameterClass = New ParameterClass()
        ' Num_vnvp is fetched by name from this command's own collection. Because Parameters
        ' returns a new object on each access, the direction change below affects only this
        ' command.
        Dim param As Parameter = cmd.Parameters.Item(Parameters.Num_vnvp.Name)
        ' Making the key an output parameter lets the trailing SELECT ? = SCOPE_IDENTITY() write
        ' the new identity value back into it once the command runs.
        param.Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the last comma from each list. The result has the form
        ' INSERT INTO [VinculoNotaVendaParcelaHist] ([NumVhist_vnvp],...,[DataCad_vnvp]) VALUES
        ' (?,...,?) SELECT ? = SCOPE_IDENTITY(). The eleventh marker binds to Num_vnvp because it
        ' was appended last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + _
            " SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, cmdText.ToString(0, cmdText.Length - 1), fields.ToString(0, fields.Length - 1), "?"})

        Return cmd
    End Function

    ''' <summary>
    ''' Builds the UPDATE command from the same parameter collection that the insert uses.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The SQL text comes from the base GetSQLUpdate, built from this very collection. Adding,
        ' removing or reordering parameters in CreateParameters therefore changes both the insert
        ' and the update commands.
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Builds a DELETE that needs only the key parameter, prefixed with its declaration in the same
    ''' way as LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmdText As New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only @Num_vnvp is appended, so the WHERE clause from GetWherePrimaryKey must refer to
        ' nothing but the key column.
        cmd.Parameters.Append(Parameters.Num_vnvp)

        ' The declaration prefix is produced from the command's own parameters and becomes the
        ' start of CommandText. The DELETE text is then appended after it rather than replacing
        ' it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        'INCLUIR DECLARAÇÃO
        With cmd
            ' The text becomes the declaration followed by DELETE FROM
            ' [VinculoNotaVendaParcelaHist] WHERE and the primary-key condition.
            .CommandText = .CommandText & "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + Me.GetWherePrimaryKey()
        End With

        Return cmd
    End Function

    ''' <summary>
    ''' Appends the shared parameter set in a fixed order. GetInsertCommand depends on Num_vnvp
    ''' being appended last, because its positional markers assume that order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.NumVhist_vnvp)
        cmd.Parameters.Append(Parameters.NumParc_vnvp)
        cmd.Parameters.Append(Parameters.TipoParc_vnvp)
        cmd.Parameters.Append(Parameters.NumParcGer_vnvp)
        cmd.Parameters.Append(Parameters.Empresa_vnvp)
        cmd.Parameters.Append(Parameters.ObraVend_vnvp)
        cmd.Parameters.Append(Parameters.NumVend_vnvp)
        cmd.Parameters.Append(Parameters.NumNF_vnvp)
        cmd.Parameters.Append(Parameters.UsrCad_vnvp)
        cmd.Parameters.Append(Parameters.DataCad_vnvp)
        ' Num_vnvp must stay last; GetInsertCommand's final ? marker, which receives
        ' SCOPE_IDENTITY(), binds to it only in that position.
        cmd.Parameters.Append(Parameters.Num_vnvp)

    End Sub

    ''' <summary>
    ''' Names Num_vnvp as the only primary-key column. This class relies on that key for
    ''' LoadByPrimaryKey, GetDeleteCommand and the FindByPrimaryKey lookups in AddNew and Delete.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Num_vnvp}
    End Function

    ''' <summary>
    ''' Marks Num_vnvp as the identity column. This is the column GetInsertCommand leaves out of its
    ''' column list and reads back afterwards.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Num_vnvp
    End Function

    ''' <summary>
    ''' Posiciona a tabela de dados em uma linha específica
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An Index at or past RowCount moves to the last row. For example, with 3 rows and
        ' Index 5, there are two MoveNext calls from the first row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' Moving RowCount - 1 times from the first row reaches the last row. With no rows the
            ' range 0 To -2 is empty, so the method only rewinds.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and any negative Index both land on the first row.
            Me.Rewind()
        Else
            Me.Rewind()
            ' Index steps are taken from the first row, so positions are zero-based. For example,
            ' Index 2 with five rows gives two MoveNext calls and stops on the third row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Created once per entity. On that first access the proxy is handed to Query.SetJoins, so
    ''' joins added later through the proxy are the ones the query sees.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs only when the proxy is first created, so Query keeps pointing at
                ' this same list for the life of the entity.
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Shared entry point for validation before AddNew, Insert and Alter. Its only check is
    ''' ValidaDadosNotNull, and an exception from it propagates unchanged to the caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVinculoNotaVendaParcelaHistInfo As VinculoNotaVendaParcelaHistInfo)

        Try

            ' Throw with no operand in the Catch below rethrows the same exception, keeping its
            ' stack trace. The caller sees the original ExceptionValoresInvalidos.
            ValidaDadosNotNull(objVinculoNotaVendaParcelaHistInfo)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_vnvp As Integer)

    End Sub

    ''' <summary>
    ''' Collects every missing required field before throwing, so a single call reports all of them
    ''' rather than only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVinculoNotaVendaParcelaHistInfo As VinculoNotaVendaParcelaHistInfo)
        ' Field names are added with a trailing comma each. For example, a missing TipoParc_vnvp
        ' and UsrCad_vnvp give "TipoParc_vnvp,UsrCad_vnvp,".
        Dim strCamposNulos As String = ""

        Try


            ' Only Nothing counts as missing here. An empty string passes, even though the s_
            ' properties would store it as NULL.
            If objVinculoNotaVendaParcelaHistInfo.TipoParc_vnvp Is Nothing Then
                strCamposNulos = strCamposNulos & "TipoParc_vnvp,"
            End If

            If objVinculoNotaVendaParcelaHistInfo.ObraVend_vnvp Is Nothing Then
                strCamposNulos = strCamposNulos & "ObraVend_vnvp,"
            End If

            If objVinculoNotaVendaParcelaHistInfo.UsrCad_vnvp Is Nothing Then
                strCamposNulos = strCamposNulos & "UsrCad_vnvp,"
            End If

            ' The date counts as missing when it equals the value CDate produces from this
            ' midnight time string. Any other date, including another time on the same day,
            ' passes.
            If objVinculoNotaVendaParcelaHistInfo.DataCad_vnvp = CDate("#12:00:00 AM#") Then
                strCamposNulos = strCamposNulos & "DataCad_vnvp,"
            End If

            ' The exception is raised only when at least one name was collected. Its first
            ' argument is an empty string and its second carries the comma-separated list.
            If Not strCamposNulos = "" Then
                Throw New ExceptionValoresInvalidos("", strCamposNulos)
            End If

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Adds or updates a row in the loaded recordset from an info object, without touching the
    ''' database. When a loaded row has the same Num_vnvp, that row is overwritten instead of a
    ''' duplicate being added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVinculoNotaVendaParcelaHistInfo As VinculoNotaVendaParcelaHistInfo)
        Dim objCloneVinculoNotaVendaParcelaHistInfo As VinculoNotaVendaParcelaHistInfo

        Try

            ' Validation runs before any row is added, so a rejected info object leaves the
            ' recordset unchanged.
            ValidaDados(objVinculoNotaVendaParcelaHistInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If Me.RowCount <> 0 Then
                objCloneVinculoNotaVendaParcelaHistInfo = objVinculoNotaVendaParcelaHistInfo
                ' FindByPrimaryKey is given the caller's object itself, not a copy, and positions
                ' the view using its Num_vnvp. For example, if Num_vnvp 7 is loaded, the view
                ' stops on that row and the assignments below overwrite it.
                Me.FindByPrimaryKey(objCloneVinculoNotaVendaParcelaHistInfo)

                ' EOF after the search means no loaded row has that key, so a new row is appended
                ' and becomes current for the assignments below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Ten fields are copied and Num_vnvp is not, since it is the identity column. A newly
            ' added row gets its key from the database when it is inserted, and an existing row
            ' keeps the key it has.
            Me.NumVhist_vnvp = objVinculoNotaVendaParcelaHistInfo.NumVhist_vnvp
            Me.NumParc_vnvp = objVinculoNotaVendaParcelaHistInfo.NumParc_vnvp
            Me.TipoParc_vnvp = objVinculoNotaVendaParcelaHistInfo.TipoParc_vnvp
            Me.NumParcGer_vnvp = objVinculoNotaVendaParcelaHistInfo.NumParcGer_vnvp
            Me.Empresa_vnvp = objVinculoNotaVendaParcelaHistInfo.Empresa_vnvp
            Me.ObraVend_vnvp = objVinculoNotaVendaParcelaHistInfo.ObraVend_vnvp
            Me.NumVend_vnvp = objVinculoNotaVendaParcelaHistInfo.NumVend_vnvp
            Me.NumNF_vnvp = objVinculoNotaVendaParcelaHistInfo.NumNF_vnvp
            Me.UsrCad_vnvp = objVinculoNotaVendaParcelaHistInfo.UsrCad_vnvp
            Me.DataCad_vnvp = objVinculoNotaVendaParcelaHistInfo.DataCad_vnvp

        Catch ex As Exception
            Throw

        End Try


    End Sub

    ''' <summary>
    ''' Validates, inserts through the base class, and returns the key that the info object holds
    ''' afterwards.
    ''' </summary>
    Public Function Insert(ByVal objVinculoNotaVendaParcelaHistInfo As VinculoNotaVendaParcelaHistInfo) As Integer

        Try

            ValidaDados(objVinculoNotaVendaParcelaHistInfo)

            ' The insert command from GetInsertCommand reads SCOPE_IDENTITY() into its output
            ' parameter. The info object is the only thing this method reads afterwards.
            MyBase.Insert(objVinculoNotaVendaParcelaHistInfo)

            ' Returns Num_vnvp as the base Insert leaves it on the info object. The new identity
            ' value is returned only if that call writes it back.
            Return objVinculoNotaVendaParcelaHistInfo.Num_vnvp

        Catch ex As Exception
            Throw

        End Try


    End Function

    ''' <summary>
    ''' Validates the info object and passes it to the base Alter. Validation failures throw before
    ''' anything is sent.
    ''' </summary>
    Public Sub Alter(ByVal objVinculoNotaVendaParcelaHistInfo As VinculoNotaVendaParcelaHistInfo)
        Try

            'Valida dados dos parametros recebidos
            Me.ValidaDados(objVinculoNotaVendaParcelaHistInfo)
            MyBase.Alter(objVinculoNotaVendaParcelaHistInfo)


        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Convenience overload: wraps the key in an otherwise default info object and sends it to the
    ''' info-based Delete. Only Num_vnvp is needed, since the delete command binds only that
    ''' parameter.
    ''' </summary>
    Public Sub Delete(ByVal Num_vnvp As Integer)

        Try

            Me.ValidaDELETE(Num_vnvp)

            Dim _VinculoNotaVendaParcelaHistInfo As New VinculoNotaVendaParcelaHistInfo
            ' Other fields are left at their defaults. This is enough here because neither
            ' ValidaDELETE nor the key lookup reads them.
            _VinculoNotaVendaParcelaHistInfo.Num_vnvp = Num_vnvp

            Delete(_VinculoNotaVendaParcelaHistInfo)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes in the database through the base class, then removes the matching row from the
    ''' loaded recordset so the in-memory view does not keep a row that is gone.
    ''' </summary>
    Public Sub Delete(ByVal objVinculoNotaVendaParcelaHistInfo As VinculoNotaVendaParcelaHistInfo)

        Dim objCloneVinculoNotaVendaParcelaHistInfo As VinculoNotaVendaParcelaHistInfo
        Dim objVinculoNotaVendaParcelaHist As VinculoNotaVendaParcelaHist

        objVinculoNotaVendaParcelaHist = New VinculoNotaVendaParcelaHist

        Try

            'Valida relacionamento com outras classes.
            Me.ValidaDELETE(objVinculoNotaVendaParcelaHistInfo.Num_vnvp)
            ' The base delete runs first. If it throws, the local recordset is left untouched.
            MyBase.Delete(objVinculoNotaVendaParcelaHistInfo)


            ' The local clean-up runs only when rows are loaded; with an empty recordset there is
            ' nothing to remove.
            If Me.RowCount <> 0 Then
                ' Saves the current position and filter first, because FindByPrimaryKey moves the
                ' view. RestaurarPosicaoFiltro relies on this saved state.
                Me.ArmazenarPosicaoEFiltro()

                objCloneVinculoNotaVendaParcelaHistInfo = New VinculoNotaVendaParcelaHistInfo
                objCloneVinculoNotaVendaParcelaHistInfo.Num_vnvp = objVinculoNotaVendaParcelaHistInfo.Num_vnvp

                ' A new info object carrying only the key is used for the search, so the lookup
                ' depends on Num_vnvp alone.
                Me.FindByPrimaryKey(objCloneVinculoNotaVendaParcelaHistInfo)

                If Not Me.DefaultView.EOF Then
                    ' Removes only the current row, which is the one FindByPrimaryKey landed on.
                    ' If the key was not loaded, EOF is true and nothing is removed.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepting the change for the current row clears the pending deletion. The
                    ' row was already removed from the database, so it is not sent as a second
                    ' delete later.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Puts the view back where the caller had it before the search. A maintainer
                ' adding early exits between the save and this call would leave the view moved.
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When the recordset has no current row,
    ''' with BOF or EOF true, it returns an info object with default values.
    ''' </summary>
    Public Function GetInfoData() As VinculoNotaVendaParcelaHistInfo

        ' A new object is created on each call, and its fields are plain value and string copies.
        ' Editing it later does not change the row until it is passed back to AddNew or Alter.
        Dim objVinculoNotaVendaParcelaHistInfo As New VinculoNotaVendaParcelaHistInfo


        ' The condition is false when BOF or EOF is set, that is, when there is
        ' no current row.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objVinculoNotaVendaParcelaHistInfo.Num_vnvp = Me.Num_vnvp
            objVinculoNotaVendaParcelaHistInfo.NumVhist_vnvp = Me.NumVhist_vnvp
            objVinculoNotaVendaParcelaHistInfo.NumParc_vnvp = Me.NumParc_vnvp
            objVinculoNotaVendaParcelaHistInfo.TipoParc_vnvp = Me.TipoParc_vnvp
            objVinculoNotaVendaParcelaHistInfo.NumParcGer_vnvp = Me.NumParcGer_vnvp
            objVinculoNotaVendaParcelaHistInfo.Empresa_vnvp = Me.Empresa_vnvp
            objVinculoNotaVendaParcelaHistInfo.ObraVend_vnvp = Me.ObraVend_vnvp
            objVinculoNotaVendaParcelaHistInfo.NumVend_vnvp = Me.NumVend_vnvp
            objVinculoNotaVendaParcelaHistInfo.NumNF_vnvp = Me.NumNF_vnvp
            objVinculoNotaVendaParcelaHistInfo.UsrCad_vnvp = Me.UsrCad_vnvp
            objVinculoNotaVendaParcelaHistInfo.DataCad_vnvp = Me.DataCad_vnvp
        End If


        Return objVinculoNotaVendaParcelaHistInfo

    End Function

    ''' <summary>
    ''' Hidden from COM. Each property builds a new ADO Parameter on every access, so no two
    ''' commands share a parameter object, and direction or value changes made on one command never
    ''' leak into another.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_vnvp() As Parameter
            Get
                ' Size 0 is passed for fixed-size types such as Int, SmallInt and DateTime. Only
                ' the VarChar parameters carry a length.
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@Num_vnvp", SqlDbType.Int, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property NumVhist_vnvp() As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumVhist_vnvp", SqlDbType.Int, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_vnvp() As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumParc_vnvp", SqlDbType.Int, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property TipoParc_vnvp() As Parameter
            Get
                ' VarChar length 3. Text longer than this is outside the declared size of the
                ' parameter.
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@TipoParc_vnvp", SqlDbType.VarChar, 3)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGer_vnvp() As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumParcGer_vnvp", SqlDbType.Int, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_vnvp() As Parameter
            Get
                ' SmallInt, matching the Short type of the Empresa_vnvp property.
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@Empresa_vnvp", SqlDbType.SmallInt, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property ObraVend_vnvp() As Parameter
            Get
                ' VarChar length 5 for ObraVend_vnvp.
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@ObraVend_vnvp", SqlDbType.VarChar, 5)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property NumVend_vnvp() As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumVend_vnvp", SqlDbType.Int, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property NumNF_vnvp() As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumNF_vnvp", SqlDbType.Int, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_vnvp() As Parameter
            Get
                ' VarChar length 8 for UsrCad_vnvp.
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@UsrCad_vnvp", SqlDbType.VarChar, 8)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_vnvp() As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@DataCad_vnvp", SqlDbType.DateTime, 0)
                Return param
            End Get
        End Property


    End Class

    ''' <summary>
    ''' The ComClass attribute exposes this class to COM. It mirrors ColumnNames through properties
    ''' because ColumnNames uses Const fields and is hidden with ComVisible(False). Each property
    ''' returns the same text as its matching constant.
    ''' </summary>
    <ComClass()> _
    Public Class VinculoNotaVendaParcelaHistColumnNames
        Public ReadOnly Property Num_vnvp() As String
            Get
                Return "Num_vnvp"
            End Get
        End Property

        Public ReadOnly Property NumVhist_vnvp() As String
            Get
                Return "NumVhist_vnvp"
            End Get
        End Property

        Public ReadOnly Property NumParc_vnvp() As String
            Get
                Return "NumParc_vnvp"
            End Get
        End Property

        Public ReadOnly Property TipoParc_vnvp() As String
            Get
                Return "TipoParc_vnvp"
            End Get
        End Property

        Public ReadOnly Property NumParcGer_vnvp() As String
            Get
                Return "NumParcGer_vnvp"
            End Get
        End Property

        Public ReadOnly Property Empresa_vnvp() As String
            Get
                Return "Empresa_vnvp"
            End Get
        End Property

        Public ReadOnly Property ObraVend_vnvp() As String
            Get
                Return "ObraVend_vnvp"
            End Get
        End Property

        Public ReadOnly Property NumVend_vnvp() As String
            Get
                Return "NumVend_vnvp"
            End Get
        End Property

        Public ReadOnly Property NumNF_vnvp() As String
            Get
                Return "NumNF_vnvp"
            End Get
        End Property

        Public ReadOnly Property UsrCad_vnvp() As String
            Get
                Return "UsrCad_vnvp"
            End Get
        End Property

        Public ReadOnly Property DataCad_vnvp() As String
            Get
                Return "DataCad_vnvp"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The constants here are the column names used in SQL, in the accessors and in where and
    ''' aggregate registration. Renaming a column means changing both this class and the COM mirror
    ''' above.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_vnvp As String = "Num_vnvp"

        Public Const NumVhist_vnvp As String = "NumVhist_vnvp"

        Public Const NumParc_vnvp As String = "NumParc_vnvp"

        Public Const TipoParc_vnvp As String = "TipoParc_vnvp"

        Public Const NumParcGer_vnvp As String = "NumParcGer_vnvp"

        Public Const Empresa_vnvp As String = "Empresa_vnvp"

        Public Const ObraVend_vnvp As String = "ObraVend_vnvp"

        Public Const NumVend_vnvp As String = "NumVend_vnvp"

        Public Const NumNF_vnvp As String = "NumNF_vnvp"

        Public Const UsrCad_vnvp As String = "UsrCad_vnvp"

        Public Const DataCad_vnvp As String = "DataCad_vnvp"

    End Class

    ''' <summary>
    ''' Holds one field slot per column. Each typed accessor passes its slot to the base GetField
    ''' together with the column name.
    ''' </summary>
    Private Class MyFields
        Private _Num_vnvp As UAUADODB.Field
        Private _NumVhist_vnvp As UAUADODB.Field
        Private _NumParc_vnvp As UAUADODB.Field
        Private _TipoParc_vnvp As UAUADODB.Field
        Private _NumParcGer_vnvp As UAUADODB.Field
        Private _Empresa_vnvp As UAUADODB.Field
        Private _ObraVend_vnvp As UAUADODB.Field
        Private _NumVend_vnvp As UAUADODB.Field
        Private _NumNF_vnvp As UAUADODB.Field
        Private _UsrCad_vnvp As UAUADODB.Field
        Private _DataCad_vnvp As UAUADODB.Field

        Public Property Num_vnvp() As UAUADODB.Field
            Get
                Return _Num_vnvp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_vnvp = Value
            End Set
        End Property

        Public Property NumVhist_vnvp() As UAUADODB.Field
            Get
                Return _NumVhist_vnvp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumVhist_vnvp = Value
            End Set
        End Property

        Public Property NumParc_vnvp() As UAUADODB.Field
            Get
                Return _NumParc_vnvp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumParc_vnvp = Value
            End Set
        End Property

        Public Property TipoParc_vnvp() As UAUADODB.Field
            Get
                Return _TipoParc_vnvp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoParc_vnvp = Value
            End Set
        End Property

        Public Property NumParcGer_vnvp() As UAUADODB.Field
            Get
                Return _NumParcGer_vnvp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumParcGer_vnvp = Value
            End Set
        End Property

        Public Property Empresa_vnvp() As UAUADODB.Field
            Get
                Return _Empresa_vnvp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_vnvp = Value
            End Set
        End Property

        Public Property ObraVend_vnvp() As UAUADODB.Field
            Get
                Return _ObraVend_vnvp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ObraVend_vnvp = Value
            End Set
        End Property

        Public Property NumVend_vnvp() As UAUADODB.Field
            Get
                Return _NumVend_vnvp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumVend_vnvp = Value
            End Set
        End Property

        Public Property NumNF_vnvp() As UAUADODB.Field
            Get
                Return _NumNF_vnvp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumNF_vnvp = Value
            End Set
        End Property

        Public Property UsrCad_vnvp() As UAUADODB.Field
            Get
                Return _UsrCad_vnvp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrCad_vnvp = Value
            End Set
        End Property

        Public Property DataCad_vnvp() As UAUADODB.Field
            Get
                Return _DataCad_vnvp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCad_vnvp = Value
            End Set
        End Property
    End Class

#Region "Where Clause"

    ''' <summary>
    ''' Builds filters for the entity's dynamic query. Each column property creates its
    ''' WhereParameter on first access, registers it on the entity's Query, and returns the cached
    ''' object on later accesses.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity so parameters can be registered on its Query under its
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is cached, but each of its properties registers a new parameter on
        ''' every access. Going through TearOff directly is how the same column gets a second
        ''' condition, for example a lower and an upper bound.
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
        ''' Reading Where.Num_vnvp twice returns the same parameter and registers it only once,
        ''' because the TearOff call happens only while the cache is Nothing.
        ''' </summary>
        Public ReadOnly Property Num_vnvp() As WhereParameter
            Get
                If _Num_vnvp_W Is Nothing Then
                    _Num_vnvp_W = TearOff.Num_vnvp
                End If
                Return _Num_vnvp_W
            End Get
        End Property

        Public ReadOnly Property NumVhist_vnvp() As WhereParameter
            Get
                If _NumVhist_vnvp_W Is Nothing Then
                    _NumVhist_vnvp_W = TearOff.NumVhist_vnvp
                End If
                Return _NumVhist_vnvp_W
            End Get
        End Property

        Public ReadOnly Property NumParc_vnvp() As WhereParameter
            Get
                If _NumParc_vnvp_W Is Nothing Then
                    _NumParc_vnvp_W = TearOff.NumParc_vnvp
                End If
                Return _NumParc_vnvp_W
            End Get
        End Property

        Public ReadOnly Property TipoParc_vnvp() As WhereParameter
            Get
                If _TipoParc_vnvp_W Is Nothing Then
                    _TipoParc_vnvp_W = TearOff.TipoParc_vnvp
                End If
                Return _TipoParc_vnvp_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_vnvp() As WhereParameter
            Get
                If _NumParcGer_vnvp_W Is Nothing Then
                    _NumParcGer_vnvp_W = TearOff.NumParcGer_vnvp
                End If
                Return _NumParcGer_vnvp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_vnvp() As WhereParameter
            Get
                If _Empresa_vnvp_W Is Nothing Then
                    _Empresa_vnvp_W = TearOff.Empresa_vnvp
                End If
                Return _Empresa_vnvp_W
            End Get
        End Property

        Public ReadOnly Property ObraVend_vnvp() As WhereParameter
            Get
                If _ObraVend_vnvp_W Is Nothing Then
                    _ObraVend_vnvp_W = TearOff.ObraVend_vnvp
                End If
                Return _ObraVend_vnvp_W
            End Get
        End Property

        Public ReadOnly Property NumVend_vnvp() As WhereParameter
            Get
                If _NumVend_vnvp_W Is Nothing Then
                    _NumVend_vnvp_W = TearOff.NumVend_vnvp
                End If
                Return _NumVend_vnvp_W
            End Get
        End Property

        Public ReadOnly Property NumNF_vnvp() As WhereParameter
            Get
                If _NumNF_vnvp_W Is Nothing Then
                    _NumNF_vnvp_W = TearOff.NumNF_vnvp
                End If
                Return _NumNF_vnvp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_vnvp() As WhereParameter
            Get
                If _UsrCad_vnvp_W Is Nothing Then
                    _UsrCad_vnvp_W = TearOff.UsrCad_vnvp
                End If
                Return _UsrCad_vnvp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_vnvp() As WhereParameter
            Get
                If _DataCad_vnvp_W Is Nothing Then
                    _DataCad_vnvp_W = TearOff.DataCad_vnvp
                End If
                Return _DataCad_vnvp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached parameter and flushes those already registered on Query. Without the
        ''' flush, conditions from an earlier query would still apply; without clearing the caches,
        ''' later accesses would return parameters that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_vnvp_W = Nothing
            _NumVhist_vnvp_W = Nothing
            _NumParc_vnvp_W = Nothing
            _TipoParc_vnvp_W = Nothing
            _NumParcGer_vnvp_W = Nothing
            _Empresa_vnvp_W = Nothing
            _ObraVend_vnvp_W = Nothing
            _NumVend_vnvp_W = Nothing
            _NumNF_vnvp_W = Nothing
            _UsrCad_vnvp_W = Nothing
            _DataCad_vnvp_W = Nothing
            ' The flush runs after the caches are cleared, so the next property access creates and
            ' registers a new parameter.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Cached parameters, one per column, each filled by its property on first use and cleared
        ''' by WhereClauseReset.
        ''' </summary>
        Private _Num_vnvp_W As WhereParameter = Nothing
        Private _NumVhist_vnvp_W As WhereParameter = Nothing
        Private _NumParc_vnvp_W As WhereParameter = Nothing
        Private _TipoParc_vnvp_W As WhereParameter = Nothing
        Private _NumParcGer_vnvp_W As WhereParameter = Nothing
        Private _Empresa_vnvp_W As WhereParameter = Nothing
        Private _ObraVend_vnvp_W As WhereParameter = Nothing
        Private _NumVend_vnvp_W As WhereParameter = Nothing
        Private _NumNF_vnvp_W As WhereParameter = Nothing
        Private _UsrCad_vnvp_W As WhereParameter = Nothing
        Private _DataCad_vnvp_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Each property creates a new WhereParameter for its column and parameter shape. It
        ''' registers that parameter on the entity's Query under the entity's QuerySource before
        ''' returning it.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_vnvp, Parameters.Num_vnvp)
                    ' Registration uses the entity's QuerySource as the table key, so the
                    ' condition applies to this table even when joins are in play.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVhist_vnvp, Parameters.NumVhist_vnvp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_vnvp, Parameters.NumParc_vnvp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoParc_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoParc_vnvp, Parameters.TipoParc_vnvp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_vnvp, Parameters.NumParcGer_vnvp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vnvp, Parameters.Empresa_vnvp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraVend_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraVend_vnvp, Parameters.ObraVend_vnvp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_vnvp, Parameters.NumVend_vnvp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNF_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNF_vnvp, Parameters.NumNF_vnvp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_vnvp, Parameters.UsrCad_vnvp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_vnvp, Parameters.DataCad_vnvp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)

                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Counterpart of WhereClause for aggregates. Column properties cache a parameter created
    ''' through the tear-off, which adds it to the entity's Query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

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
        ''' The first access registers an aggregate on Num_vnvp; later accesses return the same
        ''' object without adding another.
        ''' </summary>
        Public ReadOnly Property Num_vnvp() As AggregateParameter
            Get
                If _Num_vnvp_W Is Nothing Then
                    _Num_vnvp_W = TearOff.Num_vnvp
                End If
                Return _Num_vnvp_W
            End Get
        End Property

        Public ReadOnly Property NumVhist_vnvp() As AggregateParameter
            Get
                If _NumVhist_vnvp_W Is Nothing Then
                    _NumVhist_vnvp_W = TearOff.NumVhist_vnvp
                End If
                Return _NumVhist_vnvp_W
            End Get
        End Property

        Public ReadOnly Property NumParc_vnvp() As AggregateParameter
            Get
                If _NumParc_vnvp_W Is Nothing Then
                    _NumParc_vnvp_W = TearOff.NumParc_vnvp
                End If
                Return _NumParc_vnvp_W
            End Get
        End Property

        Public ReadOnly Property TipoParc_vnvp() As AggregateParameter
            Get
                If _TipoParc_vnvp_W Is Nothing Then
                    _TipoParc_vnvp_W = TearOff.TipoParc_vnvp
                End If
                Return _TipoParc_vnvp_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_vnvp() As AggregateParameter
            Get
                If _NumParcGer_vnvp_W Is Nothing Then
                    _NumParcGer_vnvp_W = TearOff.NumParcGer_vnvp
                End If
                Return _NumParcGer_vnvp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_vnvp() As AggregateParameter
            Get
                If _Empresa_vnvp_W Is Nothing Then
                    _Empresa_vnvp_W = TearOff.Empresa_vnvp
                End If
                Return _Empresa_vnvp_W
            End Get
        End Property

        Public ReadOnly Property ObraVend_vnvp() As AggregateParameter
            Get
                If _ObraVend_vnvp_W Is Nothing Then
                    _ObraVend_vnvp_W = TearOff.ObraVend_vnvp
                End If
                Return _ObraVend_vnvp_W
            End Get
        End Property

        Public ReadOnly Property NumVend_vnvp() As AggregateParameter
            Get
                If _NumVend_vnvp_W Is Nothing Then
                    _NumVend_vnvp_W = TearOff.NumVend_vnvp
                End If
                Return _NumVend_vnvp_W
            End Get
        End Property

        Public ReadOnly Property NumNF_vnvp() As AggregateParameter
            Get
                If _NumNF_vnvp_W Is Nothing Then
                    _NumNF_vnvp_W = TearOff.NumNF_vnvp
                End If
                Return _NumNF_vnvp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_vnvp() As AggregateParameter
            Get
                If _UsrCad_vnvp_W Is Nothing Then
                    _UsrCad_vnvp_W = TearOff.UsrCad_vnvp
                End If
                Return _UsrCad_vnvp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_vnvp() As AggregateParameter
            Get
                If _DataCad_vnvp_W Is Nothing Then
                    _DataCad_vnvp_W = TearOff.DataCad_vnvp
                End If
                Return _DataCad_vnvp_W
            End Get
        End Property

        ''' <summary>
        ''' Drops the cached aggregates and flushes those on Query, so the next query starts with no
        ''' aggregate columns.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_vnvp_W = Nothing
            _NumVhist_vnvp_W = Nothing
            _NumParc_vnvp_W = Nothing
            _TipoParc_vnvp_W = Nothing
            _NumParcGer_vnvp_W = Nothing
            _Empresa_vnvp_W = Nothing
            _ObraVend_vnvp_W = Nothing
            _NumVend_vnvp_W = Nothing
            _NumNF_vnvp_W = Nothing
            _UsrCad_vnvp_W = Nothing
            _DataCad_vnvp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_vnvp_W As AggregateParameter = Nothing
        Private _NumVhist_vnvp_W As AggregateParameter = Nothing
        Private _NumParc_vnvp_W As AggregateParameter = Nothing
        Private _TipoParc_vnvp_W As AggregateParameter = Nothing
        Private _NumParcGer_vnvp_W As AggregateParameter = Nothing
        Private _Empresa_vnvp_W As AggregateParameter = Nothing
        Private _ObraVend_vnvp_W As AggregateParameter = Nothing
        Private _NumVend_vnvp_W As AggregateParameter = Nothing
        Private _NumNF_vnvp_W As AggregateParameter = Nothing
        Private _UsrCad_vnvp_W As AggregateParameter = Nothing
        Private _DataCad_vnvp_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each property adds a new AggregateParameter to Query on every access. Unlike where
        ''' parameters, it is registered without the table name.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_vnvp, Parameters.Num_vnvp)
                    ' Every access through the tear-off adds another aggregate, so accessing it
                    ' twice adds two aggregate entries for the column.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVhist_vnvp, Parameters.NumVhist_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_vnvp, Parameters.NumParc_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoParc_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoParc_vnvp, Parameters.TipoParc_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_vnvp, Parameters.NumParcGer_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vnvp, Parameters.Empresa_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraVend_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraVend_vnvp, Parameters.ObraVend_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_vnvp, Parameters.NumVend_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNF_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNF_vnvp, Parameters.NumNF_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_vnvp, Parameters.UsrCad_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_vnvp, Parameters.DataCad_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class

#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter, the join to this table under a given alias, and adds conditions and
    ''' result columns to it. The conditions live in the JoinParameter's dictionary, so separate
    ''' JoinClause wrappers around the same join see the same conditions.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        ''' <summary>
        ''' The tear-off is built over the JoinParameter itself, not over this wrapper. Its lookups
        ''' go straight to the shared JoinConditions dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the query's result columns; ClearResultColumn
        ''' removes them again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition dictionary and also clears every cached condition. Otherwise the
        ''' column properties would keep returning conditions that are no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_vnvp_J = Nothing
            _NumVhist_vnvp_J = Nothing
            _NumParc_vnvp_J = Nothing
            _TipoParc_vnvp_J = Nothing
            _NumParcGer_vnvp_J = Nothing
            _Empresa_vnvp_J = Nothing
            _ObraVend_vnvp_J = Nothing
            _NumVend_vnvp_J = Nothing
            _NumNF_vnvp_J = Nothing
            _UsrCad_vnvp_J = Nothing
            _DataCad_vnvp_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates the join condition for one column, keyed so that repeated calls for the
        ''' same column return the existing condition instead of adding a duplicate.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim Key As String
            ' Without a source clause the key is the bare column name. For example,
            ' Parameters.Num_vnvp gives "Num_vnvp", the same key the tear-off's Num_vnvp property
            ' uses, so both reach the same condition.
            If FromJoinClause Is Nothing Then
                Key = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the key is qualified by that clause's alias. For example,
                ' alias V and @Num_vnvp give "[V].[Num_vnvp]", kept apart from the bare "Num_vnvp"
                ' entry.
                Key = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + "." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' An existing entry is returned unchanged, and the Operand argument is ignored for it.
            ' Calling again with a different operand does not alter the first condition.
            If _joinparameter.JoinConditions.ContainsKey(Key) Then
                jc = _joinparameter.JoinConditions(Key)
            Else
                'Não Precisa AND para o primeiro JoinCondition
                jc = New JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        ''' <summary>
        ''' Cached per wrapper; the first access goes through the tear-off, which reuses any
        ''' condition already stored under "Num_vnvp".
        ''' </summary>
        Public ReadOnly Property Num_vnvp() As JoinCondition
            Get
                If _Num_vnvp_J Is Nothing Then
                    _Num_vnvp_J = TearOff.Num_vnvp
                End If
                Return _Num_vnvp_J
            End Get
        End Property

        Public ReadOnly Property NumVhist_vnvp() As JoinCondition
            Get
                If _NumVhist_vnvp_J Is Nothing Then
                    _NumVhist_vnvp_J = TearOff.NumVhist_vnvp
                End If
                Return _NumVhist_vnvp_J
            End Get
        End Property

        Public ReadOnly Property NumParc_vnvp() As JoinCondition
            Get
                If _NumParc_vnvp_J Is Nothing Then
                    _NumParc_vnvp_J = TearOff.NumParc_vnvp
                End If
                Return _NumParc_vnvp_J
            End Get
        End Property

        Public ReadOnly Property TipoParc_vnvp() As JoinCondition
            Get
                If _TipoParc_vnvp_J Is Nothing Then
                    _TipoParc_vnvp_J = TearOff.TipoParc_vnvp
                End If
                Return _TipoParc_vnvp_J
            End Get
        End Property

        Public ReadOnly Property NumParcGer_vnvp() As JoinCondition
            Get
                If _NumParcGer_vnvp_J Is Nothing Then
                    _NumParcGer_vnvp_J = TearOff.NumParcGer_vnvp
                End If
                Return _NumParcGer_vnvp_J
            End Get
        End Property

        Public ReadOnly Property Empresa_vnvp() As JoinCondition
            Get
                If _Empresa_vnvp_J Is Nothing Then
                    _Empresa_vnvp_J = TearOff.Empresa_vnvp
                End If
                Return _Empresa_vnvp_J
            End Get
        End Property

        Public ReadOnly Property ObraVend_vnvp() As JoinCondition
            Get
                If _ObraVend_vnvp_J Is Nothing Then
                    _ObraVend_vnvp_J = TearOff.ObraVend_vnvp
                End If
                Return _ObraVend_vnvp_J
            End Get
        End Property

        Public ReadOnly Property NumVend_vnvp() As JoinCondition
            Get
                If _NumVend_vnvp_J Is Nothing Then
                    _NumVend_vnvp_J = TearOff.NumVend_vnvp
                End If
                Return _NumVend_vnvp_J
            End Get
        End Property

        Public ReadOnly Property NumNF_vnvp() As JoinCondition
            Get
                If _NumNF_vnvp_J Is Nothing Then
                    _NumNF_vnvp_J = TearOff.NumNF_vnvp
                End If
                Return _NumNF_vnvp_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_vnvp() As JoinCondition
            Get
                If _UsrCad_vnvp_J Is Nothing Then
                    _UsrCad_vnvp_J = TearOff.UsrCad_vnvp
                End If
                Return _UsrCad_vnvp_J
            End Get
        End Property

        Public ReadOnly Property DataCad_vnvp() As JoinCondition
            Get
                If _DataCad_vnvp_J Is Nothing Then
                    _DataCad_vnvp_J = TearOff.DataCad_vnvp
                End If
                Return _DataCad_vnvp_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper caches of the column conditions. JoinsProxy builds a new wrapper on each
        ''' lookup, so these caches start empty each time even when the dictionary already holds
        ''' conditions.
        ''' </summary>
        Dim _Num_vnvp_J As JoinCondition = Nothing
        Dim _NumVhist_vnvp_J As JoinCondition = Nothing
        Dim _NumParc_vnvp_J As JoinCondition = Nothing
        Dim _TipoParc_vnvp_J As JoinCondition = Nothing
        Dim _NumParcGer_vnvp_J As JoinCondition = Nothing
        Dim _Empresa_vnvp_J As JoinCondition = Nothing
        Dim _ObraVend_vnvp_J As JoinCondition = Nothing
        Dim _NumVend_vnvp_J As JoinCondition = Nothing
        Dim _NumNF_vnvp_J As JoinCondition = Nothing
        Dim _UsrCad_vnvp_J As JoinCondition = Nothing
        Dim _DataCad_vnvp_J As JoinCondition = Nothing
        ''' <summary>
        ''' The join being configured; all condition and result-column changes go to it.
        ''' </summary>
        Dim _joinparameter As JoinParameter
        Dim _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property looks up its column's condition by bare column name and creates it on
        ''' first use. New conditions use the Equal operand and pass the table name as the last
        ''' constructor argument, where AddJoinCondition passes Nothing.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_vnvp() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    ' The lookup by key keeps one condition per column, whichever wrapper or path
                    ' created it.
                    If _clause.JoinConditions.ContainsKey("Num_vnvp") Then
                        jc = _clause.JoinConditions("Num_vnvp")
                    Else
                        ' New conditions start with an empty connector, the Equal operand, and
                        ' this table's name as the final argument.
                        jc = New JoinCondition("Num_vnvp", Parameters.Num_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcelaHist")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property NumVhist_vnvp() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumVhist_vnvp") Then
                        jc = _clause.JoinConditions("NumVhist_vnvp")
                    Else
                        jc = New JoinCondition("NumVhist_vnvp", Parameters.NumVhist_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcelaHist")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property NumParc_vnvp() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumParc_vnvp") Then
                        jc = _clause.JoinConditions("NumParc_vnvp")
                    Else
                        jc = New JoinCondition("NumParc_vnvp", Parameters.NumParc_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcelaHist")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property TipoParc_vnvp() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoParc_vnvp") Then
                        jc = _clause.JoinConditions("TipoParc_vnvp")
                    Else
                        jc = New JoinCondition("TipoParc_vnvp", Parameters.TipoParc_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcelaHist")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property NumParcGer_vnvp() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumParcGer_vnvp") Then
                        jc = _clause.JoinConditions("NumParcGer_vnvp")
                    Else
                        jc = New JoinCondition("NumParcGer_vnvp", Parameters.NumParcGer_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcelaHist")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Empresa_vnvp() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Empresa_vnvp") Then
                        jc = _clause.JoinConditions("Empresa_vnvp")
                    Else
                        jc = New JoinCondition("Empresa_vnvp", Parameters.Empresa_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcelaHist")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property ObraVend_vnvp() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ObraVend_vnvp") Then
                        jc = _clause.JoinConditions("ObraVend_vnvp")
                    Else
                        jc = New JoinCondition("ObraVend_vnvp", Parameters.ObraVend_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcelaHist")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property NumVend_vnvp() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumVend_vnvp") Then
                        jc = _clause.JoinConditions("NumVend_vnvp")
                    Else
                        jc = New JoinCondition("NumVend_vnvp", Parameters.NumVend_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcelaHist")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property NumNF_vnvp() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumNF_vnvp") Then
                        jc = _clause.JoinConditions("NumNF_vnvp")
                    Else
                        jc = New JoinCondition("NumNF_vnvp", Parameters.NumNF_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcelaHist")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property UsrCad_vnvp() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrCad_vnvp") Then
                        jc = _clause.JoinConditions("UsrCad_vnvp")
                    Else
                        jc = New JoinCondition("UsrCad_vnvp", Parameters.UsrCad_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcelaHist")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property DataCad_vnvp() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_vnvp") Then
                        jc = _clause.JoinConditions("DataCad_vnvp")
                    Else
                        jc = New JoinCondition("DataCad_vnvp", Parameters.DataCad_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcelaHist")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' List of the entity's joins, given to Query through SetJoins. The indexer wraps a stored
    ''' JoinParameter in a JoinClause so conditions can be added by column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every lookup, but it wraps the stored
                    ' JoinParameter, so conditions added through any of them accumulate on the
                    ' same join.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                ' An alias that is not in the list gives Nothing, so a caller chaining a column
                ' property onto an unknown alias gets a NullReferenceException.
                Return Nothing

            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Field slots used by every typed accessor; created with the entity and never replaced in this
    ''' class.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Holders for the lazily built Where, Aggregate and Joins objects. Each stays Nothing until
    ''' its property is first read, and from then on the same object is returned for this entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

End Class
