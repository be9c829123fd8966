' Maps the RelatorioParametroUsuario table onto a recordset-backed entity: typed and string-form
' properties read and write the current row's eight columns, and LoadAll and LoadByPrimaryKey fill
' the recordset with SQL built from the table name. The key has seven columns, every one except
' ValorDef_rpu. GetPrimaryKeyFields, LoadByPrimaryKey and GetDeleteCommand list them in one order,
' while CreateParameters uses its own order for insert and update. Nested Where, Aggregate and
' Join clause classes lazily create per-column parameters and register them on the base query
' object. The Info-based AddNew, Insert, Alter and Delete methods check required fields first and
' then delegate to the SqlClientEntity base. Delete also drops the matching row from the recordset
' already loaded.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports UAUADODB
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so it is never created directly. Row data lives in the SqlClientEntity
''' base. This class adds only lazily built helpers (column names, where, aggregate and join
''' clauses) and the per-column Field slots in fields.
''' </summary>
Public MustInherit Class _RelatorioParametroUsuario
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Construtor"

    Public Sub New()
        ' Every SQL string built below reads QuerySource, as do the where tear-offs. That covers
        ' LoadAll, LoadByPrimaryKey, the insert and delete commands and the where parameters, so
        ' the table name set here reaches all of them. It has to be in place before any load or
        ' command is built.
        Me.QuerySource = "RelatorioParametroUsuario"
    End Sub

    ''' <summary>
    ''' This override only forwards to the base. The Info overload of AddNew further down calls
    ''' MyBase.AddNew directly, so it goes straight to the base implementation and skips this
    ''' override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

#End Region

#Region "Loads"

    ''' <summary>
    ''' Loads every row of the table. No placeholders appear in the text, so Nothing is passed as
    ''' the parameter list. The table name is not bracketed here, unlike in LoadByPrimaryKey and the
    ''' insert and delete commands.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

    End Function

    ''' <summary>
    ''' The arguments arrive in key order: both Byte columns, then the three Int32 columns, then the
    ''' two strings. GetPrimaryKeyFields and GetDeleteCommand use the same order. The Byte arguments
    ''' match the TinyInt parameters, so only 0 to 255 can be passed.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal IntExtConsRelp_rpu As Byte, ByVal IntExtEstrutRelp_rpu As Byte, ByVal NumConsRelp_rpu As Int32, ByVal NumEcgRelp_rpu As Int32, ByVal NumEtcRelp_rpu As Int32, ByVal ParametroRelp_rpu As String, ByVal Usr_rpu As String) As Boolean

        Dim parameters As ListDictionary
        Dim frmsql As String = ""
        ' ListDictionary enumerates in insertion order. The seven Parameter keys added below
        ' therefore stay in the same key order as GetPrimaryKeyFields for anything that walks the
        ' dictionary.
        parameters = New ListDictionary()
        ' Each key is a Parameter read from the Parameters class, which calls CriaADODBAParameter
        ' again on every read. The argument value is stored as the dictionary value against that
        ' key.
        parameters.Add(_RelatorioParametroUsuario.Parameters.IntExtConsRelp_rpu, IntExtConsRelp_rpu)
        parameters.Add(_RelatorioParametroUsuario.Parameters.IntExtEstrutRelp_rpu, IntExtEstrutRelp_rpu)
        parameters.Add(_RelatorioParametroUsuario.Parameters.NumConsRelp_rpu, NumConsRelp_rpu)
        parameters.Add(_RelatorioParametroUsuario.Parameters.NumEcgRelp_rpu, NumEcgRelp_rpu)
        parameters.Add(_RelatorioParametroUsuario.Parameters.NumEtcRelp_rpu, NumEtcRelp_rpu)
        parameters.Add(_RelatorioParametroUsuario.Parameters.ParametroRelp_rpu, ParametroRelp_rpu)
        parameters.Add(_RelatorioParametroUsuario.Parameters.Usr_rpu, Usr_rpu)

        ' The text built from the parameter list becomes the start of the SQL batch, and the
        ' SELECT is appended after it. Whatever CriaDeclaracaoParametros emits therefore runs
        ' ahead of the query in the same command.
        Dim wherePK As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' frmsql is still "" at this point, so it adds nothing. The appended text is "SELECT *
        ' FROM [RelatorioParametroUsuario] WHERE " followed by the key condition from
        ' GetWherePrimaryKey. Mixing + and & here is harmless because every operand is a String.
        wherePK += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + frmsql & GetWherePrimaryKey()

        ' The Boolean from LoadFromSql is returned as it comes, and the same parameter dictionary
        ' is passed so it can supply the values for the key condition.
        Return MyBase.LoadFromSql(wherePK, parameters)
    End Function

#End Region

#Region "Campo da tabela"


    ''' <summary>
    ''' apn is Nothing until ColumnNamesCOM is first called. After that the one instance is kept for
    ''' the life of the entity.
    ''' </summary>
    Private apn As RelatorioParametroUsuarioColumnNames
    ''' <summary>
    ''' Returns the same RelatorioParametroUsuarioColumnNames object on every call after the first.
    ''' That gives COM callers the column names, which they cannot reach through the Const members
    ''' of the COM-hidden ColumnNames class.
    ''' </summary>
    Public Function ColumnNamesCOM() As RelatorioParametroUsuarioColumnNames
        If(apn Is Nothing )Then
          apn = New RelatorioParametroUsuarioColumnNames()
        End If
        Return apn
    End Function
    ''' <summary>
    ''' Each typed accessor passes two things to GetField: the column's Field slot from fields and
    ''' its name from ColumnNames. It then converts the result with GetInteger or SetInteger, so
    ''' reads and writes always act on the base recordset's current row.
    ''' </summary>
    Public Overridable Property NumEtcRelp_rpu() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumEtcRelp_rpu, ColumnNames.NumEtcRelp_rpu))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumEtcRelp_rpu, ColumnNames.NumEtcRelp_rpu), Value)
        End Set
    End Property

    Public Overridable Property NumConsRelp_rpu() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumConsRelp_rpu, ColumnNames.NumConsRelp_rpu))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumConsRelp_rpu, ColumnNames.NumConsRelp_rpu), Value)
        End Set
    End Property

    Public Overridable Property NumEcgRelp_rpu() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumEcgRelp_rpu, ColumnNames.NumEcgRelp_rpu))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumEcgRelp_rpu, ColumnNames.NumEcgRelp_rpu), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns go through GetString and SetString. Unlike s_ParametroRelp_rpu, this setter
    ''' hands an empty string to SetString and does not turn it into a null column.
    ''' </summary>
    Public Overridable Property ParametroRelp_rpu() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ParametroRelp_rpu, ColumnNames.ParametroRelp_rpu))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ParametroRelp_rpu, ColumnNames.ParametroRelp_rpu), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte accessors pair with the TinyInt parameters declared in Parameters. An Int32 from
    ''' elsewhere must fit 0 to 255 before it is assigned here, or the implicit conversion to Byte
    ''' fails.
    ''' </summary>
    Public Overridable Property IntExtConsRelp_rpu() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.IntExtConsRelp_rpu, ColumnNames.IntExtConsRelp_rpu))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.IntExtConsRelp_rpu, ColumnNames.IntExtConsRelp_rpu), Value)
        End Set
    End Property

    Public Overridable Property IntExtEstrutRelp_rpu() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.IntExtEstrutRelp_rpu, ColumnNames.IntExtEstrutRelp_rpu))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.IntExtEstrutRelp_rpu, ColumnNames.IntExtEstrutRelp_rpu), Value)
        End Set
    End Property

    Public Overridable Property Usr_rpu() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Usr_rpu, ColumnNames.Usr_rpu))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Usr_rpu, ColumnNames.Usr_rpu), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValorDef_rpu is the one column outside the primary key. It is still required by
    ''' ValidaDadosNotNull, and its parameter is the NText one in Parameters.
    ''' </summary>
    Public Overridable Property ValorDef_rpu() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ValorDef_rpu, ColumnNames.ValorDef_rpu))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ValorDef_rpu, ColumnNames.ValorDef_rpu), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties expose each column as text and map a null column to String.Empty both
    ''' ways. With NumEtcRelp_rpu null, the getter returns "". Assigning "" makes the column null
    ''' again, so the empty string round-trips.
    ''' </summary>
    Public Overridable Property s_NumEtcRelp_rpu() As String
        Get
            If IsColumnNull(ColumnNames.NumEtcRelp_rpu) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumEtcRelp_rpu, ColumnNames.NumEtcRelp_rpu))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either
            ' Nothing or "" takes this branch and nulls the column. Assigning "42" goes through
            ' SetIntegerAsString and then the typed NumEtcRelp_rpu setter.
            If String.Empty = Value Then
              SetColumnNull(ColumnNames.NumEtcRelp_rpu)
            Else
              ' The converted value is written through the typed property rather than straight to
              ' the field, so this uses the same GetField and SetInteger path as any other write.
              Me.NumEtcRelp_rpu = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumConsRelp_rpu() As String
        Get
            If IsColumnNull(ColumnNames.NumConsRelp_rpu) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumConsRelp_rpu, ColumnNames.NumConsRelp_rpu))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
              SetColumnNull(ColumnNames.NumConsRelp_rpu)
            Else
              Me.NumConsRelp_rpu = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumEcgRelp_rpu() As String
        Get
            If IsColumnNull(ColumnNames.NumEcgRelp_rpu) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumEcgRelp_rpu, ColumnNames.NumEcgRelp_rpu))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
              SetColumnNull(ColumnNames.NumEcgRelp_rpu)
            Else
              Me.NumEcgRelp_rpu = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns, an empty text can never be stored through this property.
    ''' s_ParametroRelp_rpu = "" always nulls the column, while ParametroRelp_rpu = "" passes the
    ''' empty string to SetString.
    ''' </summary>
    Public Overridable Property s_ParametroRelp_rpu() As String
        Get
            If IsColumnNull(ColumnNames.ParametroRelp_rpu) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ParametroRelp_rpu, ColumnNames.ParametroRelp_rpu))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
              SetColumnNull(ColumnNames.ParametroRelp_rpu)
            Else
              ' SetStringAsString converts the text, and the result is assigned through the typed
              ' ParametroRelp_rpu setter, so the stored value comes from the same SetString path.
              Me.ParametroRelp_rpu = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte text is converted by SetByteAsString and then stored through the Byte-typed property.
    ''' Whether a value above 255 is rejected depends on the conversion and on the implicit Byte
    ''' conversion at that assignment.
    ''' </summary>
    Public Overridable Property s_IntExtConsRelp_rpu() As String
        Get
            If IsColumnNull(ColumnNames.IntExtConsRelp_rpu) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IntExtConsRelp_rpu, ColumnNames.IntExtConsRelp_rpu))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
              SetColumnNull(ColumnNames.IntExtConsRelp_rpu)
            Else
              Me.IntExtConsRelp_rpu = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IntExtEstrutRelp_rpu() As String
        Get
            If IsColumnNull(ColumnNames.IntExtEstrutRelp_rpu) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IntExtEstrutRelp_rpu, ColumnNames.IntExtEstrutRelp_rpu))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
              SetColumnNull(ColumnNames.IntExtEstrutRelp_rpu)
            Else
              Me.IntExtEstrutRelp_rpu = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Usr_rpu is part of the key. Setting it to "" here nulls it, which FindByPrimaryKey or the
    ''' key-based delete would then have to match.
    ''' </summary>
    Public Overridable Property s_Usr_rpu() As String
        Get
            If IsColumnNull(ColumnNames.Usr_rpu) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Usr_rpu, ColumnNames.Usr_rpu))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
              SetColumnNull(ColumnNames.Usr_rpu)
            Else
              Me.Usr_rpu = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValorDef_rpu follows the same null-for-empty rule. An Info filled from a row where this
    ''' column is null still goes through the typed getter in GetInfoData, not through this
    ''' property.
    ''' </summary>
    Public Overridable Property s_ValorDef_rpu() As String
        Get
            If IsColumnNull(ColumnNames.ValorDef_rpu) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ValorDef_rpu, ColumnNames.ValorDef_rpu))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
              SetColumnNull(ColumnNames.ValorDef_rpu)
            Else
              Me.ValorDef_rpu = SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"

    ''' <summary>
    ''' Created on first access to Where and kept afterwards, so the per-column WhereParameter
    ''' objects it caches survive between reads until WhereClauseReset clears them.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Passes Me as the BusinessEntity. Each condition the clause builds is registered on this
    ''' entity's Query under this entity's QuerySource.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' Lazily created like _whereClause, and its cached AggregateParameter objects last until
    ''' AggregateClauseReset is called.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "Inserir"

    ''' <summary>
    ''' Builds the INSERT text from the parameters CreateParameters appends, so the column list and
    ''' the values always have the same length and order. All eight columns are inserted, including
    ''' ValorDef_rpu.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim concat As StringBuilder = New StringBuilder
        Dim param As StringBuilder = New StringBuilder
        ' adCmdText makes the command text plain SQL with positional "?" markers. The markers are
        ' bound to cmd.Parameters by position, not by name.
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' Each parameter name has its "@" removed to give the column. With the first two
        ' parameters, concat holds "[NumEtcRelp_rpu],[NumConsRelp_rpu]," and param holds "?,?,".
        For Each parameter As UAUADODB.Parameter In cmd.Parameters

            concat.Append("[" + parameter.Name.Replace("@", "") + "],")
            param.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both builders. This relies on at
        ' least one parameter: with none, the length argument would be -1 and ToString would
        ' throw. CreateParameters always appends eight.
        cmd.CommandText = String.Format(
            "INSERT INTO [{0}] ({1}) VALUES ({2})  ",
            Me.QuerySource,
            concat.ToString(0, concat.Length - 1),
            param.ToString(0, param.Length - 1))

        Return cmd

    End Function

#End Region

#Region "Alterar"

    ''' <summary>
    ''' Uses the same eight parameters, in CreateParameters order, as the insert. GetSQLUpdate
    ''' receives that collection, so the update text it returns has to follow that order for the
    ''' positional values to line up.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

#End Region

#Region "Excluir"

    ''' <summary>
    ''' Only the seven key parameters are appended, in the same order as GetPrimaryKeyFields and
    ''' LoadByPrimaryKey. ValorDef_rpu plays no part in choosing the row to delete.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim concat As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_RelatorioParametroUsuario.Parameters.IntExtConsRelp_rpu)
        cmd.Parameters.Append(_RelatorioParametroUsuario.Parameters.IntExtEstrutRelp_rpu)
        cmd.Parameters.Append(_RelatorioParametroUsuario.Parameters.NumConsRelp_rpu)
        cmd.Parameters.Append(_RelatorioParametroUsuario.Parameters.NumEcgRelp_rpu)
        cmd.Parameters.Append(_RelatorioParametroUsuario.Parameters.NumEtcRelp_rpu)
        cmd.Parameters.Append(_RelatorioParametroUsuario.Parameters.ParametroRelp_rpu)
        cmd.Parameters.Append(_RelatorioParametroUsuario.Parameters.Usr_rpu)

        ' The command text starts with the declaration text that CriaDeclaracaoParametros builds
        ' from cmd. The DELETE is then appended with &=, so both run as one batch.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The WHERE part comes from GetWherePrimaryKey, the same call LoadByPrimaryKey uses, so
        ' loading and deleting pick rows by the same condition.
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

#End Region

#Region "Create Parameters"

    ''' <summary>
    ''' Shared by the insert and update builders. The order here (NumEtc, NumCons, NumEcg,
    ''' Parametro, IntExtCons, IntExtEstrut, Usr, ValorDef) is not the key order. Reordering these
    ''' lines reorders the INSERT columns and markers together, but it also changes what
    ''' GetSQLUpdate receives.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_RelatorioParametroUsuario.Parameters.NumEtcRelp_rpu)
        cmd.Parameters.Append(_RelatorioParametroUsuario.Parameters.NumConsRelp_rpu)
        cmd.Parameters.Append(_RelatorioParametroUsuario.Parameters.NumEcgRelp_rpu)
        cmd.Parameters.Append(_RelatorioParametroUsuario.Parameters.ParametroRelp_rpu)
        cmd.Parameters.Append(_RelatorioParametroUsuario.Parameters.IntExtConsRelp_rpu)
        cmd.Parameters.Append(_RelatorioParametroUsuario.Parameters.IntExtEstrutRelp_rpu)
        cmd.Parameters.Append(_RelatorioParametroUsuario.Parameters.Usr_rpu)
        cmd.Parameters.Append(_RelatorioParametroUsuario.Parameters.ValorDef_rpu)

    End Sub

#End Region

#Region "Array de Colunas"

    ''' <summary>
    ''' Lists the seven key columns and leaves out ValorDef_rpu. The order matches the parameter
    ''' order of LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {_RelatorioParametroUsuario.ColumnNames.IntExtConsRelp_rpu, _RelatorioParametroUsuario.ColumnNames.IntExtEstrutRelp_rpu, _RelatorioParametroUsuario.ColumnNames.NumConsRelp_rpu, _RelatorioParametroUsuario.ColumnNames.NumEcgRelp_rpu, _RelatorioParametroUsuario.ColumnNames.NumEtcRelp_rpu, _RelatorioParametroUsuario.ColumnNames.ParametroRelp_rpu, _RelatorioParametroUsuario.ColumnNames.Usr_rpu}
    End Function

#End Region

#Region "Item"

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With
    ''' RowCount 5, Item(2) steps twice and lands on the third row. Item(7) steps four times and
    ''' ends on the last row. Zero or a negative Index leaves the cursor on the first row. Each
    ''' call costs up to RowCount moves, because it always restarts from the top.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)
        Dim cont As Int32
        ' With RowCount 0, any Index of 0 or more takes this branch. The loop 0 To -2 then makes
        ' no moves, so only Rewind runs.
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            ' The loop runs RowCount - 1 times. With RowCount 1 it runs 0 To -1, which is no
            ' moves, so the cursor stays on the single row.
            For cont = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Index - 1 is the last loop value, so exactly Index moves are made. Index 1 makes one
            ' move and lands on the second row.
            For cont = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region " Join Methods "

    ''' <summary>
    ''' Nothing until Joins is first read. After that the same proxy is returned and stays attached
    ''' to the base query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy
                ' SetJoins runs only once, when the proxy is created. The proxy this property
                ' returns is therefore the one held by MyBase.Query from then on.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region

#Region "Field Structures"
    ''' <summary>
    ''' Holds one Field slot per column. Every typed accessor passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Private and nested, so only this class's accessors reach the slots. The eight properties
    ''' match the eight entries in ColumnNames.
    ''' </summary>
    Private Class MyFields

        Public Property NumEtcRelp_rpu As UAUADODB.Field

        Public Property NumConsRelp_rpu As UAUADODB.Field

        Public Property NumEcgRelp_rpu As UAUADODB.Field

        Public Property ParametroRelp_rpu As UAUADODB.Field

        Public Property IntExtConsRelp_rpu As UAUADODB.Field

        Public Property IntExtEstrutRelp_rpu As UAUADODB.Field

        Public Property Usr_rpu As UAUADODB.Field

        Public Property ValorDef_rpu As UAUADODB.Field

    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Caches one WhereParameter per column for the entity given to the constructor. Every
    ''' condition is created through TearOffWhereParameter, which registers it on the entity's query
    ''' as it is built.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' The tear-off is created once per clause and holds a reference back to this clause, which
        ''' is how it reaches _entity.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read goes through TearOff, which registers a new condition. Later reads return
        ''' the cached object, so reading Where.NumEtcRelp_rpu twice adds only one condition to the
        ''' query.
        ''' </summary>
        Private _NumEtcRelp_rpu_W As WhereParameter = Nothing
        Public ReadOnly Property NumEtcRelp_rpu() As WhereParameter
            Get
                If _NumEtcRelp_rpu_W Is Nothing Then
                    _NumEtcRelp_rpu_W = TearOff.NumEtcRelp_rpu
                End If
                Return _NumEtcRelp_rpu_W
            End Get
        End Property

        Private _NumConsRelp_rpu_W As WhereParameter = Nothing
        Public ReadOnly Property NumConsRelp_rpu() As WhereParameter
            Get
                If _NumConsRelp_rpu_W Is Nothing Then
                    _NumConsRelp_rpu_W = TearOff.NumConsRelp_rpu
                End If
                Return _NumConsRelp_rpu_W
            End Get
        End Property

        Private _NumEcgRelp_rpu_W As WhereParameter = Nothing
        Public ReadOnly Property NumEcgRelp_rpu() As WhereParameter
            Get
                If _NumEcgRelp_rpu_W Is Nothing Then
                    _NumEcgRelp_rpu_W = TearOff.NumEcgRelp_rpu
                End If
                Return _NumEcgRelp_rpu_W
            End Get
        End Property

        Private _ParametroRelp_rpu_W As WhereParameter = Nothing
        Public ReadOnly Property ParametroRelp_rpu() As WhereParameter
            Get
                If _ParametroRelp_rpu_W Is Nothing Then
                    _ParametroRelp_rpu_W = TearOff.ParametroRelp_rpu
                End If
                Return _ParametroRelp_rpu_W
            End Get
        End Property

        Private _IntExtConsRelp_rpu_W As WhereParameter = Nothing
        Public ReadOnly Property IntExtConsRelp_rpu() As WhereParameter
            Get
                If _IntExtConsRelp_rpu_W Is Nothing Then
                    _IntExtConsRelp_rpu_W = TearOff.IntExtConsRelp_rpu
                End If
                Return _IntExtConsRelp_rpu_W
            End Get
        End Property

        Private _IntExtEstrutRelp_rpu_W As WhereParameter = Nothing
        Public ReadOnly Property IntExtEstrutRelp_rpu() As WhereParameter
            Get
                If _IntExtEstrutRelp_rpu_W Is Nothing Then
                    _IntExtEstrutRelp_rpu_W = TearOff.IntExtEstrutRelp_rpu
                End If
                Return _IntExtEstrutRelp_rpu_W
            End Get
        End Property

        Private _Usr_rpu_W As WhereParameter = Nothing
        Public ReadOnly Property Usr_rpu() As WhereParameter
            Get
                If _Usr_rpu_W Is Nothing Then
                    _Usr_rpu_W = TearOff.Usr_rpu
                End If
                Return _Usr_rpu_W
            End Get
        End Property

        Private _ValorDef_rpu_W As WhereParameter = Nothing
        Public ReadOnly Property ValorDef_rpu() As WhereParameter
            Get
                If _ValorDef_rpu_W Is Nothing Then
                    _ValorDef_rpu_W = TearOff.ValorDef_rpu
                End If
                Return _ValorDef_rpu_W
            End Get
        End Property

        ''' <summary>
        ''' Clears each cached parameter and then calls FlushWhereParameters on the entity's query.
        ''' Clearing the cache too means the next property read goes through TearOff again and
        ''' registers a new condition, instead of handing back an object created before the flush.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumEtcRelp_rpu_W = Nothing
            _NumConsRelp_rpu_W = Nothing
            _NumEcgRelp_rpu_W = Nothing
            _ParametroRelp_rpu_W = Nothing
            _IntExtConsRelp_rpu_W = Nothing
            _IntExtEstrutRelp_rpu_W = Nothing
            _Usr_rpu_W = Nothing
            _ValorDef_rpu_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Private, yet TearOffWhereParameter reads it, because that class is nested inside
        ''' WhereClause and so can see its private members.
        ''' </summary>
        Private _entity As BusinessEntity

    ''' <summary>
    ''' Each read of a property here builds a new WhereParameter with the Equal operand and
    ''' registers it at once. Reading TearOff.Usr_rpu twice directly adds two conditions; the cached
    ''' WhereClause properties prevent that.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class TearOffWhereParameter

        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub

        Public ReadOnly Property NumEtcRelp_rpu() As WhereParameter
            Get
                ' Built from three things: the column name, a Parameter from the Parameters class,
                ' and Equal as the starting operand. It is registered under the entity's
                ' QuerySource before it is returned.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEtcRelp_rpu, Parameters.NumEtcRelp_rpu, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumConsRelp_rpu() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumConsRelp_rpu, Parameters.NumConsRelp_rpu, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumEcgRelp_rpu() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEcgRelp_rpu, Parameters.NumEcgRelp_rpu, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ParametroRelp_rpu() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ParametroRelp_rpu, Parameters.ParametroRelp_rpu, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property IntExtConsRelp_rpu() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtConsRelp_rpu, Parameters.IntExtConsRelp_rpu, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property IntExtEstrutRelp_rpu() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtEstrutRelp_rpu, Parameters.IntExtEstrutRelp_rpu, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Usr_rpu() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Usr_rpu, Parameters.Usr_rpu, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValorDef_rpu() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDef_rpu, Parameters.ValorDef_rpu, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Private _clause as WhereClause
    End Class
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching pattern as WhereClause, but for aggregate parameters. Each column's parameter
    ''' is created and registered on the entity's query on first read.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cached after the first read, so repeated reads of Aggregate.NumEtcRelp_rpu register a
        ''' single aggregate parameter.
        ''' </summary>
        Private _NumEtcRelp_rpu_W As AggregateParameter = Nothing
        Public ReadOnly Property NumEtcRelp_rpu() As AggregateParameter
            Get
                If _NumEtcRelp_rpu_W Is Nothing Then
                    _NumEtcRelp_rpu_W = TearOff.NumEtcRelp_rpu
                End If
                Return _NumEtcRelp_rpu_W
            End Get
        End Property

        Private _NumConsRelp_rpu_W As AggregateParameter = Nothing
        Public ReadOnly Property NumConsRelp_rpu() As AggregateParameter
            Get
                If _NumConsRelp_rpu_W Is Nothing Then
                    _NumConsRelp_rpu_W = TearOff.NumConsRelp_rpu
                End If
                Return _NumConsRelp_rpu_W
            End Get
        End Property

        Private _NumEcgRelp_rpu_W As AggregateParameter = Nothing
        Public ReadOnly Property NumEcgRelp_rpu() As AggregateParameter
            Get
                If _NumEcgRelp_rpu_W Is Nothing Then
                    _NumEcgRelp_rpu_W = TearOff.NumEcgRelp_rpu
                End If
                Return _NumEcgRelp_rpu_W
            End Get
        End Property

        Private _ParametroRelp_rpu_W As AggregateParameter = Nothing
        Public ReadOnly Property ParametroRelp_rpu() As AggregateParameter
            Get
                If _ParametroRelp_rpu_W Is Nothing Then
                    _ParametroRelp_rpu_W = TearOff.ParametroRelp_rpu
                End If
                Return _ParametroRelp_rpu_W
            End Get
        End Property

        Private _IntExtConsRelp_rpu_W As AggregateParameter = Nothing
        Public ReadOnly Property IntExtConsRelp_rpu() As AggregateParameter
            Get
                If _IntExtConsRelp_rpu_W Is Nothing Then
                    _IntExtConsRelp_rpu_W = TearOff.IntExtConsRelp_rpu
                End If
                Return _IntExtConsRelp_rpu_W
            End Get
        End Property

        Private _IntExtEstrutRelp_rpu_W As AggregateParameter = Nothing
        Public ReadOnly Property IntExtEstrutRelp_rpu() As AggregateParameter
            Get
                If _IntExtEstrutRelp_rpu_W Is Nothing Then
                    _IntExtEstrutRelp_rpu_W = TearOff.IntExtEstrutRelp_rpu
                End If
                Return _IntExtEstrutRelp_rpu_W
            End Get
        End Property

        Private _Usr_rpu_W As AggregateParameter = Nothing
        Public ReadOnly Property Usr_rpu() As AggregateParameter
            Get
                If _Usr_rpu_W Is Nothing Then
                    _Usr_rpu_W = TearOff.Usr_rpu
                End If
                Return _Usr_rpu_W
            End Get
        End Property

        Private _ValorDef_rpu_W As AggregateParameter = Nothing
        Public ReadOnly Property ValorDef_rpu() As AggregateParameter
            Get
                If _ValorDef_rpu_W Is Nothing Then
                    _ValorDef_rpu_W = TearOff.ValorDef_rpu
                End If
                Return _ValorDef_rpu_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cache alongside FlushAggregateParameters, so the next property read creates
        ''' and registers a new parameter rather than returning one created before the flush.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumEtcRelp_rpu_W = Nothing
            _NumConsRelp_rpu_W = Nothing
            _NumEcgRelp_rpu_W = Nothing
            _ParametroRelp_rpu_W = Nothing
            _IntExtConsRelp_rpu_W = Nothing
            _IntExtEstrutRelp_rpu_W = Nothing
            _Usr_rpu_W = Nothing
            _ValorDef_rpu_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity

    ''' <summary>
    ''' Every read creates and registers a new AggregateParameter, so direct use of TearOff repeats
    ''' the registration.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub

        Public ReadOnly Property NumEtcRelp_rpu() As AggregateParameter
            Get
                ' Unlike the where tear-off, no operand is given, and AddAggregateParameter is
                ' called without the QuerySource.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEtcRelp_rpu, Parameters.NumEtcRelp_rpu)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumConsRelp_rpu() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumConsRelp_rpu, Parameters.NumConsRelp_rpu)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumEcgRelp_rpu() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEcgRelp_rpu, Parameters.NumEcgRelp_rpu)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ParametroRelp_rpu() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParametroRelp_rpu, Parameters.ParametroRelp_rpu)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property IntExtConsRelp_rpu() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtConsRelp_rpu, Parameters.IntExtConsRelp_rpu)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property IntExtEstrutRelp_rpu() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtEstrutRelp_rpu, Parameters.IntExtEstrutRelp_rpu)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Usr_rpu() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usr_rpu, Parameters.Usr_rpu)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValorDef_rpu() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorDef_rpu, Parameters.ValorDef_rpu)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Private _clause as AggregateClause
    End Class
    End Class
#End Region	

#Region "Join Clauses"
    ''' <summary>
    ''' Wraps a JoinParameter taken from JoinsProxy. Conditions are stored on the wrapped
    ''' JoinParameter, while the cached per-column fields below live only as long as this wrapper.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property [TearOff]() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter itself, not this clause, so its
                    ' conditions go straight into the shared JoinConditions.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards the column name to the joined table's result columns. The name is passed as
        ''' given, with no bracketing or "@" removal.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)

            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached fields together. Otherwise a cached property
        ''' would keep returning a condition that is no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumEtcRelp_rpu_J = Nothing
            Me._NumConsRelp_rpu_J = Nothing
            Me._NumEcgRelp_rpu_J = Nothing
            Me._ParametroRelp_rpu_J = Nothing
            Me._IntExtConsRelp_rpu_J = Nothing
            Me._IntExtEstrutRelp_rpu_J = Nothing
            Me._Usr_rpu_J = Nothing
            Me._ValorDef_rpu_J = Nothing
        End Sub

        ''' <summary>
        ''' Gets or creates a condition for ColumnParameter's column. When FromJoinClause is given,
        ''' the column name is qualified with that clause's alias. When a condition already exists
        ''' under the same text, it is returned, and the Operand argument has no effect.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter,
            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim joincondition As JoinCondition
            Dim ColumnFrom As string
            ' With no source clause and Parameters.Usr_rpu, ColumnFrom is "Usr_rpu". With a source
            ' clause aliased R, it is "[R].[Usr_rpu]". The two forms are different lookup keys.
            If FromJoinClause Is Nothing Then
                ColumnFrom = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnFrom = "[" +  FromJoinClause._joinparameter.JoinedAlias   + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' The lookup uses the exact ColumnFrom text, so a bare name and an alias-qualified
            ' name for the same column never match each other.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnFrom) = True then
                joincondition = Me._joinparameter.JoinConditions(ColumnFrom)
            Else
                ' The new condition takes ColumnFrom, the parameter and the chosen operand. It
                ' then goes into the join parameter, so a later call with the same ColumnFrom
                ' finds it.
                joincondition = New JoinCondition(ColumnFrom, ColumnParameter,"",Operand, false, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincondition)
            End If
            Return joincondition
        End Function

        Private _joinparameter as JoinParameter
        ''' <summary>
        ''' Cached after the first read through TearOff. JoinsProxy creates a new JoinClause on
        ''' every lookup, so this cache does not carry over between separate Joins(alias) reads.
        ''' </summary>
        Private _NumEtcRelp_rpu_J As JoinCondition = Nothing
        Public ReadOnly Property NumEtcRelp_rpu() As JoinCondition
            Get
                If _NumEtcRelp_rpu_J Is Nothing Then
                    _NumEtcRelp_rpu_J = TearOff.NumEtcRelp_rpu
                End If
                Return _NumEtcRelp_rpu_J
            End Get
        End Property

        Private _NumConsRelp_rpu_J As JoinCondition = Nothing
        Public ReadOnly Property NumConsRelp_rpu() As JoinCondition
            Get
                If _NumConsRelp_rpu_J Is Nothing Then
                    _NumConsRelp_rpu_J = TearOff.NumConsRelp_rpu
                End If
                Return _NumConsRelp_rpu_J
            End Get
        End Property

        Private _NumEcgRelp_rpu_J As JoinCondition = Nothing
        Public ReadOnly Property NumEcgRelp_rpu() As JoinCondition
            Get
                If _NumEcgRelp_rpu_J Is Nothing Then
                    _NumEcgRelp_rpu_J = TearOff.NumEcgRelp_rpu
                End If
                Return _NumEcgRelp_rpu_J
            End Get
        End Property

        Private _ParametroRelp_rpu_J As JoinCondition = Nothing
        Public ReadOnly Property ParametroRelp_rpu() As JoinCondition
            Get
                If _ParametroRelp_rpu_J Is Nothing Then
                    _ParametroRelp_rpu_J = TearOff.ParametroRelp_rpu
                End If
                Return _ParametroRelp_rpu_J
            End Get
        End Property

        Private _IntExtConsRelp_rpu_J As JoinCondition = Nothing
        Public ReadOnly Property IntExtConsRelp_rpu() As JoinCondition
            Get
                If _IntExtConsRelp_rpu_J Is Nothing Then
                    _IntExtConsRelp_rpu_J = TearOff.IntExtConsRelp_rpu
                End If
                Return _IntExtConsRelp_rpu_J
            End Get
        End Property

        Private _IntExtEstrutRelp_rpu_J As JoinCondition = Nothing
        Public ReadOnly Property IntExtEstrutRelp_rpu() As JoinCondition
            Get
                If _IntExtEstrutRelp_rpu_J Is Nothing Then
                    _IntExtEstrutRelp_rpu_J = TearOff.IntExtEstrutRelp_rpu
                End If
                Return _IntExtEstrutRelp_rpu_J
            End Get
        End Property

        Private _Usr_rpu_J As JoinCondition = Nothing
        Public ReadOnly Property Usr_rpu() As JoinCondition
            Get
                If _Usr_rpu_J Is Nothing Then
                    _Usr_rpu_J = TearOff.Usr_rpu
                End If
                Return _Usr_rpu_J
            End Get
        End Property

        Private _ValorDef_rpu_J As JoinCondition = Nothing
        Public ReadOnly Property ValorDef_rpu() As JoinCondition
            Get
                If _ValorDef_rpu_J Is Nothing Then
                    _ValorDef_rpu_J = TearOff.ValorDef_rpu
                End If
                Return _ValorDef_rpu_J
            End Get
        End Property

    ''' <summary>
    ''' Looks up each column by its bare name in the join parameter's conditions and creates one
    ''' only when that name is missing, so repeated reads return the existing condition instead of
    ''' adding another.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub

        Public ReadOnly Property NumEtcRelp_rpu() As JoinCondition
            Get
                Dim where As JoinCondition

                ' The key is the bare column name, the same text AddJoinCondition builds when
                ' FromJoinClause is Nothing. A condition stored under that name is therefore
                ' returned by either path.
                If Me._clause.JoinConditions.ContainsKey("NumEtcRelp_rpu") Then
                    where = Me._clause.JoinConditions("NumEtcRelp_rpu")
                Else
                    ' Created with Equal as the operand and "RelatorioParametroUsuario" as the
                    ' last argument, a literal that matches QuerySource, before it is added to the
                    ' join parameter.
                    where  = New JoinCondition("NumEtcRelp_rpu", Parameters.NumEtcRelp_rpu, "", WhereParameter.Operand.Equal, false, Nothing, "RelatorioParametroUsuario")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property NumConsRelp_rpu() As JoinCondition
            Get
                Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("NumConsRelp_rpu") Then
                    where = Me._clause.JoinConditions("NumConsRelp_rpu")
                Else
                    where  = New JoinCondition("NumConsRelp_rpu", Parameters.NumConsRelp_rpu, "", WhereParameter.Operand.Equal, false, Nothing, "RelatorioParametroUsuario")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property NumEcgRelp_rpu() As JoinCondition
            Get
                Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("NumEcgRelp_rpu") Then
                    where = Me._clause.JoinConditions("NumEcgRelp_rpu")
                Else
                    where  = New JoinCondition("NumEcgRelp_rpu", Parameters.NumEcgRelp_rpu, "", WhereParameter.Operand.Equal, false, Nothing, "RelatorioParametroUsuario")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property ParametroRelp_rpu() As JoinCondition
            Get
                Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("ParametroRelp_rpu") Then
                    where = Me._clause.JoinConditions("ParametroRelp_rpu")
                Else
                    where  = New JoinCondition("ParametroRelp_rpu", Parameters.ParametroRelp_rpu, "", WhereParameter.Operand.Equal, false, Nothing, "RelatorioParametroUsuario")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property IntExtConsRelp_rpu() As JoinCondition
            Get
                Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("IntExtConsRelp_rpu") Then
                    where = Me._clause.JoinConditions("IntExtConsRelp_rpu")
                Else
                    where  = New JoinCondition("IntExtConsRelp_rpu", Parameters.IntExtConsRelp_rpu, "", WhereParameter.Operand.Equal, false, Nothing, "RelatorioParametroUsuario")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property IntExtEstrutRelp_rpu() As JoinCondition
            Get
                Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("IntExtEstrutRelp_rpu") Then
                    where = Me._clause.JoinConditions("IntExtEstrutRelp_rpu")
                Else
                    where  = New JoinCondition("IntExtEstrutRelp_rpu", Parameters.IntExtEstrutRelp_rpu, "", WhereParameter.Operand.Equal, false, Nothing, "RelatorioParametroUsuario")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Usr_rpu() As JoinCondition
            Get
                Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("Usr_rpu") Then
                    where = Me._clause.JoinConditions("Usr_rpu")
                Else
                    where  = New JoinCondition("Usr_rpu", Parameters.Usr_rpu, "", WhereParameter.Operand.Equal, false, Nothing, "RelatorioParametroUsuario")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property ValorDef_rpu() As JoinCondition
            Get
                Dim where As JoinCondition

                If Me._clause.JoinConditions.ContainsKey("ValorDef_rpu") Then
                    where = Me._clause.JoinConditions("ValorDef_rpu")
                Else
                    where  = New JoinCondition("ValorDef_rpu", Parameters.ValorDef_rpu, "", WhereParameter.Operand.Equal, false, Nothing, "RelatorioParametroUsuario")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Private _clause As JoinParameter

    End Class
    End Class
#End Region

#Region "Joins Proxy"
    ''' <summary>
    ''' Holds the entity's joins. Indexing by alias wraps the stored JoinParameter in a JoinClause.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An alias that is not present gives Nothing rather than an exception, so callers
                ' must check the result before using it.
                If (MyBase.Contains(JoinedAlias)) Then
                    ' A new JoinClause wraps the same stored JoinParameter on every read.
                    ' Conditions persist because they live on the parameter, but the wrapper's
                    ' cached fields start empty each time.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class
#End Region

#Region "Delete"

    ''' <summary>
    ''' Collects the names of required fields that are Nothing and raises a single error listing all
    ''' of them. The three checks cover ParametroRelp_rpu, Usr_rpu and ValorDef_rpu.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRelatorioParametroUsuarioInfo As RelatorioParametroUsuarioInfo)

        Dim campos As String = ""
        Try
            ' Casting to Object before Is Nothing allows the check to compile whatever the Info
            ' property type is. An empty string is not Nothing, so it passes this check.
            If CType(objRelatorioParametroUsuarioInfo.ParametroRelp_rpu, Object) Is Nothing Then
                campos &= "ParametroRelp_rpu,"
            End If
            If CType(objRelatorioParametroUsuarioInfo.Usr_rpu, Object) Is Nothing Then
                campos &= "Usr_rpu,"
            End If
            If CType(objRelatorioParametroUsuarioInfo.ValorDef_rpu, Object) Is Nothing Then
                campos &= "ValorDef_rpu,"
            End If
            ' With Usr_rpu and ValorDef_rpu both missing, campos is "Usr_rpu,ValorDef_rpu,"
            ' including the trailing comma, and that text goes to ExceptionValoresInvalidos.
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch
            ' Throw with no operand rethrows the caught exception with its stack trace intact, so
            ' this Try/Catch adds no handling of its own.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Works as an upsert on the loaded recordset. After validation, it either reuses the row that
    ''' FindByPrimaryKey found for the Info's key or appends a new row, then copies all eight values
    ''' onto the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRelatorioParametroUsuarioInfo As RelatorioParametroUsuarioInfo)

        Try
            ValidaDados(objRelatorioParametroUsuarioInfo)

            ' With no rows loaded there is nothing to search, so a new row is added at once.
            ' Otherwise the key lookup runs first.
            If Me.RowCount <> 0 Then
                FindByPrimaryKey(objRelatorioParametroUsuarioInfo)
                ' EOF after the lookup means no current row matched, so a new row is added. If not
                ' at EOF, the row FindByPrimaryKey left current is overwritten by the assignments
                ' below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If
            ' The assignments go through the typed setters, so they write into whichever row is
            ' now current. Key fields are rewritten too, with the same values when an existing row
            ' was found.
            Me.NumEtcRelp_rpu = objRelatorioParametroUsuarioInfo.NumEtcRelp_rpu
            Me.NumConsRelp_rpu = objRelatorioParametroUsuarioInfo.NumConsRelp_rpu
            Me.NumEcgRelp_rpu = objRelatorioParametroUsuarioInfo.NumEcgRelp_rpu
            Me.ParametroRelp_rpu = objRelatorioParametroUsuarioInfo.ParametroRelp_rpu
            Me.IntExtConsRelp_rpu = objRelatorioParametroUsuarioInfo.IntExtConsRelp_rpu
            Me.IntExtEstrutRelp_rpu = objRelatorioParametroUsuarioInfo.IntExtEstrutRelp_rpu
            Me.Usr_rpu = objRelatorioParametroUsuarioInfo.Usr_rpu
            Me.ValorDef_rpu = objRelatorioParametroUsuarioInfo.ValorDef_rpu

        Catch
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Validation runs first, so an Info missing a required field raises ExceptionValoresInvalidos
    ''' and never reaches MyBase.Insert.
    ''' </summary>
    Public Sub Insert(ByVal objRelatorioParametroUsuarioInfo As RelatorioParametroUsuarioInfo)

        Try
            ValidaDados(objRelatorioParametroUsuarioInfo)
            MyBase.Insert(objRelatorioParametroUsuarioInfo)

        Catch
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Same order as Insert: required fields are checked before MyBase.Alter receives the Info.
    ''' </summary>
    Public Sub Alter(ByVal objRelatorioParametroUsuarioInfo As RelatorioParametroUsuarioInfo)

        Try
            ValidaDados(objRelatorioParametroUsuarioInfo)
            MyBase.Alter(objRelatorioParametroUsuarioInfo)

        Catch
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal IntExtConsRelp_rpu As Byte, ByVal IntExtEstrutRelp_rpu As Byte, ByVal NumConsRelp_rpu As Int32, ByVal NumEcgRelp_rpu As Int32, ByVal NumEtcRelp_rpu As Int32, ByVal ParametroRelp_rpu As String, ByVal Usr_rpu As String)
    End Sub

    ''' <summary>
    ''' Builds an Info from the seven key values and passes it to the Info overload, which performs
    ''' both the database delete and the local row removal.
    ''' </summary>
    Public Overloads Sub Delete(ByVal IntExtConsRelp_rpu As Byte, ByVal IntExtEstrutRelp_rpu As Byte, ByVal NumConsRelp_rpu As Int32, ByVal NumEcgRelp_rpu As Int32, ByVal NumEtcRelp_rpu As Int32, ByVal ParametroRelp_rpu As String, ByVal Usr_rpu As String)

        Try
            ValidaDELETE(IntExtConsRelp_rpu, IntExtEstrutRelp_rpu, NumConsRelp_rpu, NumEcgRelp_rpu, NumEtcRelp_rpu, ParametroRelp_rpu, Usr_rpu)

            ' Only the key fields are set on this Info. ValorDef_rpu keeps its default, and no
            ' required-field check is run on the delete path.
            Dim objRelatorioParametroUsuarioInfo As RelatorioParametroUsuarioInfo = New RelatorioParametroUsuarioInfo()

            objRelatorioParametroUsuarioInfo.IntExtConsRelp_rpu = IntExtConsRelp_rpu
            objRelatorioParametroUsuarioInfo.IntExtEstrutRelp_rpu = IntExtEstrutRelp_rpu
            objRelatorioParametroUsuarioInfo.NumConsRelp_rpu = NumConsRelp_rpu
            objRelatorioParametroUsuarioInfo.NumEcgRelp_rpu = NumEcgRelp_rpu
            objRelatorioParametroUsuarioInfo.NumEtcRelp_rpu = NumEtcRelp_rpu
            objRelatorioParametroUsuarioInfo.ParametroRelp_rpu = ParametroRelp_rpu
            objRelatorioParametroUsuarioInfo.Usr_rpu = Usr_rpu
            Delete(objRelatorioParametroUsuarioInfo)

        Catch
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Deletes through the base class first, then removes the same row from the recordset loaded in
    ''' memory, so the two stay in step.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objRelatorioParametroUsuarioInfo As RelatorioParametroUsuarioInfo)
        Dim objRelatorioParametroUsuario as RelatorioParametroUsuario = new RelatorioParametroUsuario()
        Try
            ValidaDELETE(objRelatorioParametroUsuarioInfo.IntExtConsRelp_rpu, objRelatorioParametroUsuarioInfo.IntExtEstrutRelp_rpu, objRelatorioParametroUsuarioInfo.NumConsRelp_rpu, objRelatorioParametroUsuarioInfo.NumEcgRelp_rpu, objRelatorioParametroUsuarioInfo.NumEtcRelp_rpu, objRelatorioParametroUsuarioInfo.ParametroRelp_rpu, objRelatorioParametroUsuarioInfo.Usr_rpu)

            ' MyBase.Delete runs before any local lookup, so the local removal happens only after
            ' the base call returns without an exception.
            MyBase.Delete(objRelatorioParametroUsuarioInfo)
            'Se o recordset estiver vazio, não foram encontrados valores passíveis de serem ralacionados à info com isso não temos
            'como apontar o cursor para um registro válido ou setar o filtro.
            If(Me.RowCount <> 0)Then
                ' The current position and filter are saved before FindByPrimaryKey moves the
                ' cursor, so RestaurarPosicaoFiltro can put them back afterwards.
                ArmazenarPosicaoEFiltro()
                ' A new Info carrying only the seven key fields is passed to FindByPrimaryKey, so
                ' the value of ValorDef_rpu on the caller's Info plays no part in locating the
                ' row.
                Dim objChaveInfo AS RelatorioParametroUsuarioInfo = new RelatorioParametroUsuarioInfo()
                objChaveInfo.IntExtConsRelp_rpu = objRelatorioParametroUsuarioInfo.IntExtConsRelp_rpu
                objChaveInfo.IntExtEstrutRelp_rpu = objRelatorioParametroUsuarioInfo.IntExtEstrutRelp_rpu
                objChaveInfo.NumConsRelp_rpu = objRelatorioParametroUsuarioInfo.NumConsRelp_rpu
                objChaveInfo.NumEcgRelp_rpu = objRelatorioParametroUsuarioInfo.NumEcgRelp_rpu
                objChaveInfo.NumEtcRelp_rpu = objRelatorioParametroUsuarioInfo.NumEtcRelp_rpu
                objChaveInfo.ParametroRelp_rpu = objRelatorioParametroUsuarioInfo.ParametroRelp_rpu
                objChaveInfo.Usr_rpu = objRelatorioParametroUsuarioInfo.Usr_rpu
                FindByPrimaryKey(objChaveInfo)
                If Not Me.DefaultView.EOF Then
                    ' Only the matched current row is deleted and accepted, which removes it
                    ' locally without affecting other rows. At EOF, when no local row matched,
                    ' nothing changes.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, so the saved position and filter are always
                ' restored once they have been stored.
                RestaurarPosicaoFiltro()
            End If


        Catch
            Throw
        End Try

    End Sub

#End Region

#Region "Validacao"
    ''' <summary>
    ''' The single entry point for validation used by AddNew, Insert and Alter. It currently runs
    ''' only the required-field check.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRelatorioParametroUsuarioInfo As RelatorioParametroUsuarioInfo)
        Try
            ValidaDadosNotNull(objRelatorioParametroUsuarioInfo)

        Catch
            Throw
        End Try
    End Sub

#End Region

#Region "Info"

    ''' <summary>
    ''' Copies the eight column values of the current row into a new Info through the typed getters.
    ''' </summary>
    Public Function GetInfoData() As RelatorioParametroUsuarioInfo

        Dim objRelatorioParametroUsuarioInfo As RelatorioParametroUsuarioInfo = New RelatorioParametroUsuarioInfo

        ' EOF or BOF is true when the recordset has no current row. In that case the fields
        ' are not read, and an Info holding its default values is returned instead of
        ' Nothing.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            objRelatorioParametroUsuarioInfo.NumEtcRelp_rpu = Me.NumEtcRelp_rpu
            objRelatorioParametroUsuarioInfo.NumConsRelp_rpu = Me.NumConsRelp_rpu
            objRelatorioParametroUsuarioInfo.NumEcgRelp_rpu = Me.NumEcgRelp_rpu
            objRelatorioParametroUsuarioInfo.ParametroRelp_rpu = Me.ParametroRelp_rpu
            objRelatorioParametroUsuarioInfo.IntExtConsRelp_rpu = Me.IntExtConsRelp_rpu
            objRelatorioParametroUsuarioInfo.IntExtEstrutRelp_rpu = Me.IntExtEstrutRelp_rpu
            objRelatorioParametroUsuarioInfo.Usr_rpu = Me.Usr_rpu
            objRelatorioParametroUsuarioInfo.ValorDef_rpu = Me.ValorDef_rpu
        End If

        Return objRelatorioParametroUsuarioInfo

    End Function

#End Region

#Region "Class Parameters"

    ''' <summary>
    ''' Each shared property calls CriaADODBAParameter with the column name prefixed by "@", a SQL
    ''' type and a size. The insert and join code rely on that prefix when they strip "@" to get
    ''' column names.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class Parameters

        Public Shared ReadOnly Property NumEtcRelp_rpu() As UAUADODB.Parameter
            Get
                ' Int columns are created with size 0, like the TinyInt ones. Only the VarChar and
                ' NText parameters carry a length.
                Return UAUADODBUtil.CriaADODBAParameter("@NumEtcRelp_rpu", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumConsRelp_rpu() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumConsRelp_rpu", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumEcgRelp_rpu() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEcgRelp_rpu", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ParametroRelp_rpu() As UAUADODB.Parameter
            Get
                ' VarChar with length 130 for ParametroRelp_rpu. The typed property does not check
                ' the length before a value reaches this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@ParametroRelp_rpu", SqlDbType.VarChar, 130)
            End Get
        End Property

        Public Shared ReadOnly Property IntExtConsRelp_rpu() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IntExtConsRelp_rpu", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IntExtEstrutRelp_rpu() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IntExtEstrutRelp_rpu", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Usr_rpu() As UAUADODB.Parameter
            Get
                ' VarChar with length 8 for Usr_rpu. It is a key column, so the same 8-character
                ' parameter appears in LoadByPrimaryKey and in the delete command.
                Return UAUADODBUtil.CriaADODBAParameter("@Usr_rpu", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDef_rpu() As UAUADODB.Parameter
            Get
                ' NText with size 1073741823, which is 2^30 - 1. This is ValorDef_rpu, the non-key
                ' column, and it appears only in the insert and update parameter lists.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDef_rpu", SqlDbType.NText, 1073741823)
            End Get
        End Property


    End Class

#End Region

    ''' <summary>
    ''' ComClass makes these read-only properties visible to COM clients. They return the same
    ''' strings as the ColumnNames constants, which COM cannot see, and ColumnNamesCOM hands out one
    ''' shared instance.
    ''' </summary>
    <ComClass()>
    Public Class RelatorioParametroUsuarioColumnNames

        Public ReadOnly Property NumEtcRelp_rpu() As String
            Get
                Return ColumnNames.NumEtcRelp_rpu
            End Get
        End Property

        Public ReadOnly Property NumConsRelp_rpu() As String
            Get
                Return ColumnNames.NumConsRelp_rpu
            End Get
        End Property

        Public ReadOnly Property NumEcgRelp_rpu() As String
            Get
                Return ColumnNames.NumEcgRelp_rpu
            End Get
        End Property

        Public ReadOnly Property ParametroRelp_rpu() As String
            Get
                Return ColumnNames.ParametroRelp_rpu
            End Get
        End Property

        Public ReadOnly Property IntExtConsRelp_rpu() As String
            Get
                Return ColumnNames.IntExtConsRelp_rpu
            End Get
        End Property

        Public ReadOnly Property IntExtEstrutRelp_rpu() As String
            Get
                Return ColumnNames.IntExtEstrutRelp_rpu
            End Get
        End Property

        Public ReadOnly Property Usr_rpu() As String
            Get
                Return ColumnNames.Usr_rpu
            End Get
        End Property

        Public ReadOnly Property ValorDef_rpu() As String
            Get
                Return ColumnNames.ValorDef_rpu
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The Const values are the table's column names as used in GetField calls, where and aggregate
    ''' parameters and GetPrimaryKeyFields. Renaming one here changes every one of those uses
    ''' together.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class ColumnNames
        Public Const NumEtcRelp_rpu As String = "NumEtcRelp_rpu"
        Public Const NumConsRelp_rpu As String = "NumConsRelp_rpu"
        Public Const NumEcgRelp_rpu As String = "NumEcgRelp_rpu"
        Public Const ParametroRelp_rpu As String = "ParametroRelp_rpu"
        Public Const IntExtConsRelp_rpu As String = "IntExtConsRelp_rpu"
        Public Const IntExtEstrutRelp_rpu As String = "IntExtEstrutRelp_rpu"
        Public Const Usr_rpu As String = "Usr_rpu"
        Public Const ValorDef_rpu As String = "ValorDef_rpu"
    End Class

End Class
