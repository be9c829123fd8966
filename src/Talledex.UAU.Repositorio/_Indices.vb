' Maps the Indices table onto a row-set entity built on SqlClientEntity: typed properties read and
' write columns of the current row, and the s_ string variants turn an empty string into a
' database null. Loading runs SELECT text through LoadFromSql, and the INSERT, UPDATE and DELETE
' commands this class overrides are built from one shared list of fifteen ADODB parameters. The
' IndicesInfo overloads of AddNew, Insert and Alter check required fields before doing anything,
' and Delete also removes the deleted key from the rows already loaded. Nested WhereClause and
' AggregateClause objects add conditions to the entity's Query and cache one per column until
' their reset methods run. JoinClause and JoinsProxy do the same for join conditions, which are
' stored in each JoinParameter.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports System.Text

''' <summary>
''' Abstract base for the Indices entity; it keeps no column values of its own, each property reads
''' or writes the current row through SqlClientEntity, so every accessor depends on where the cursor
''' was left by a load, by Item or by a key lookup.
''' </summary>
Public MustInherit Class _Indices
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource names the table used by LoadAll, LoadByPrimaryKey, the generated commands
        ' and the where tear-offs, so changing it retargets all of them at once.
        Me.QuerySource = "Indices"
    End Sub

    ''' <summary>
    ''' Plain pass-through kept overridable; the IndicesInfo overload of AddNew calls MyBase.AddNew
    ''' directly, so a subclass override of this method is not reached on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table; the Boolean from LoadFromSql is returned unchanged, whatever
    ''' the row count.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary = Nothing

        ' Nothing is passed for the parameter list because this text has no placeholders to bind.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row whose Cod_idx equals the argument. The key goes into a parameter list,
    ''' CriaDeclaracaoParametros turns that list into text placed before the SELECT, and the WHERE
    ''' condition itself is the base class's primary-key clause.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Cod_idx As String) As Boolean

        Dim parametros As New ListDictionary()
        Dim clauseSQL As String = ""

        ' The key value is stored under the Parameters.Cod_idx definition, a VarChar of size 5, so
        ' the list carries both the parameter definition and its value.
        parametros.Add(_Indices.Parameters.Cod_idx, Cod_idx)

        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' clauseSQL is still empty at this point, so this line ends the text with a bare WHERE;
        ' the condition is only appended at the LoadFromSql call, after the next assignment fills
        ' clauseSQL.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "]" & " WHERE " & clauseSQL

        ' Order matters here: the key condition is fetched after the SELECT text is built and must
        ' be concatenated last, otherwise the statement would stop at WHERE with no condition.
        clauseSQL = MyBase.GetWherePrimaryKey()

        ' The same parameter list travels with the text, so the key value comes from it; the
        ' Boolean from LoadFromSql is passed back as is.
        Return MyBase.LoadFromSql(sql + clauseSQL, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cache behind ColumnNamesCOM; it is created on the first call and then reused, so all callers
    ''' of this entity share one IndicesColumnNames instance.
    ''' </summary>
    Private wk As IndicesColumnNames
    ''' <summary>
    ''' Hands COM clients the column names as instance properties, since the Const members of
    ''' ColumnNames are not reachable through COM; the object is created lazily.
    ''' </summary>
    Public Function ColumnNamesCOM() As IndicesColumnNames
        If wk Is Nothing Then
            wk = New IndicesColumnNames()
        End If
        Return wk
    End Function

    ''' <summary>
    ''' One Field slot per column, passed to GetField together with the column name by every typed
    ''' accessor; it is created with the entity and never replaced.
    ''' </summary>
    Private fields As New MyFields()


    ''' <summary>
    ''' All typed accessors follow one pattern: GetField resolves the column from its MyFields slot
    ''' and name, and the base class's Get or Set helper for that type converts the value on the
    ''' current row.
    ''' </summary>
    Public Overridable Property Cod_idx() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cod_idx, "Cod_idx"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cod_idx, "Cod_idx"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Plain string column; its parameter definition is VarChar with size 30.
    ''' </summary>
    Public Overridable Property Descr_idx() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_idx, "Descr_idx"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_idx, "Descr_idx"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Byte column read with GetByte; its parameter is TinyInt, whose 0 to 255 range matches the VB
    ''' Byte type.
    ''' </summary>
    Public Overridable Property Tipo_idx() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_idx, "Tipo_idx"))
        End Get

        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_idx, "Tipo_idx"), Value)
        End Set
    End Property


    Public Overridable Property IntSing_idx() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.IntSing_idx, "IntSing_idx"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.IntSing_idx, "IntSing_idx"), Value)
        End Set
    End Property


    Public Overridable Property IntPl_idx() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.IntPl_idx, "IntPl_idx"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.IntPl_idx, "IntPl_idx"), Value)
        End Set
    End Property


    Public Overridable Property FracSing_idx() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.FracSing_idx, "FracSing_idx"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.FracSing_idx, "FracSing_idx"), Value)
        End Set
    End Property


    Public Overridable Property FracPl_idx() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.FracPl_idx, "FracPl_idx"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.FracPl_idx, "FracPl_idx"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Byte column mapped to a TinyInt parameter like Tipo_idx; AddNew and GetInfoData copy it
    ''' without a null check.
    ''' </summary>
    Public Overridable Property AtInat_idx() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_idx, "AtInat_idx"))
        End Get

        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_idx, "AtInat_idx"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Anexos_idx is one of three columns that AddNew and GetInfoData treat as nullable, copying
    ''' the null state instead of reading the typed value when the source is null.
    ''' </summary>
    Public Overridable Property Anexos_idx() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_idx, "Anexos_idx"))
        End Get

        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_idx, "Anexos_idx"), Value)
        End Set
    End Property


    ''' <summary>
    ''' DateTime column mapped to a DateTime parameter of size 0; its text form goes through
    ''' GetDateTimeAsString and SetDateTimeAsString in s_DataCad_idx.
    ''' </summary>
    Public Overridable Property DataCad_idx() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_idx, "DataCad_idx"))
        End Get

        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_idx, "DataCad_idx"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String column whose parameter allows 8 characters; ValidaDadosNotNull requires it to be set.
    ''' </summary>
    Public Overridable Property UsrCad_idx() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_idx, "UsrCad_idx"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_idx, "UsrCad_idx"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Second nullable column, handled like Anexos_idx by AddNew and GetInfoData; its parameter is
    ''' VarChar with size 25.
    ''' </summary>
    Public Overridable Property DeParaWebService_idx() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DeParaWebService_idx, "DeParaWebService_idx"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.DeParaWebService_idx, "DeParaWebService_idx"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Integer column mapped to an Int parameter; AddNew and GetInfoData copy it without the null
    ''' checks used for the three nullable columns.
    ''' </summary>
    Public Overridable Property DiasCarenciaFechamento_idx() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.DiasCarenciaFechamento_idx, "DiasCarenciaFechamento_idx"))
        End Get

        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.DiasCarenciaFechamento_idx, "DiasCarenciaFechamento_idx"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Boolean column mapped to a Bit parameter; reads and writes go through GetBoolean and
    ''' SetBoolean.
    ''' </summary>
    Public Overridable Property AtualizaAutomatico_idx() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AtualizaAutomatico_idx, "AtualizaAutomatico_idx"))
        End Get

        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AtualizaAutomatico_idx, "AtualizaAutomatico_idx"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Third nullable column, a Byte mapped to TinyInt and handled by AddNew and GetInfoData the
    ''' same way as Anexos_idx.
    ''' </summary>
    Public Overridable Property TipoIndice_idx() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoIndice_idx, "TipoIndice_idx"))
        End Get

        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoIndice_idx, "TipoIndice_idx"), Value)
        End Set
    End Property


    ''' <summary>
    ''' All string views follow one pattern: the getter returns String.Empty for a null column and
    ''' otherwise the base class's text form; the setter stores null for an empty string and
    ''' otherwise converts the text and assigns it through the typed property.
    ''' </summary>
    Public Overridable Property s_Cod_idx() As String
        Get
            If MyBase.IsColumnNull("Cod_idx") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Cod_idx, "Cod_idx"))
        End Get

        Set(ByVal Value As String)
            ' VB's = treats Nothing as equal to String.Empty, so assigning either Nothing or an
            ' empty string makes the column null; any other text passes through SetStringAsString
            ' and then the Cod_idx setter.
            If String.Empty = value Then MyBase.SetColumnNull("Cod_idx") Else Me.Cod_idx = MyBase.SetStringAsString(Value)
        End Set
    End Property


    Public Overridable Property s_Descr_idx() As String
        Get
            If MyBase.IsColumnNull("Descr_idx") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_idx, "Descr_idx"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then MyBase.SetColumnNull("Descr_idx") Else Me.Descr_idx = MyBase.SetStringAsString(Value)
        End Set
    End Property


    ''' <summary>
    ''' A null column reads back as an empty string here, the same text the setter accepts to store
    ''' a null, so copying s_ values from one entity to another keeps nulls as nulls.
    ''' </summary>
    Public Overridable Property s_Tipo_idx() As String
        Get
            If MyBase.IsColumnNull("Tipo_idx") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_idx, "Tipo_idx"))
        End Get

        Set(ByVal Value As String)
            ' For example, s_Tipo_idx = "" nulls the column, while s_Tipo_idx = "4" hands "4" to
            ' SetByteAsString and stores its result through Tipo_idx.
            If String.Empty = value Then MyBase.SetColumnNull("Tipo_idx") Else Me.Tipo_idx = MyBase.SetByteAsString(Value)
        End Set
    End Property


    Public Overridable Property s_IntSing_idx() As String
        Get
            If MyBase.IsColumnNull("IntSing_idx") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.IntSing_idx, "IntSing_idx"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then MyBase.SetColumnNull("IntSing_idx") Else Me.IntSing_idx = MyBase.SetStringAsString(Value)
        End Set
    End Property


    Public Overridable Property s_IntPl_idx() As String
        Get
            If MyBase.IsColumnNull("IntPl_idx") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.IntPl_idx, "IntPl_idx"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then MyBase.SetColumnNull("IntPl_idx") Else Me.IntPl_idx = MyBase.SetStringAsString(Value)
        End Set
    End Property


    Public Overridable Property s_FracSing_idx() As String
        Get
            If MyBase.IsColumnNull("FracSing_idx") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.FracSing_idx, "FracSing_idx"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then MyBase.SetColumnNull("FracSing_idx") Else Me.FracSing_idx = MyBase.SetStringAsString(Value)
        End Set
    End Property


    Public Overridable Property s_FracPl_idx() As String
        Get
            If MyBase.IsColumnNull("FracPl_idx") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.FracPl_idx, "FracPl_idx"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then MyBase.SetColumnNull("FracPl_idx") Else Me.FracPl_idx = MyBase.SetStringAsString(Value)
        End Set
    End Property


    Public Overridable Property s_AtInat_idx() As String
        Get
            If MyBase.IsColumnNull("AtInat_idx") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_idx, "AtInat_idx"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then MyBase.SetColumnNull("AtInat_idx") Else Me.AtInat_idx = MyBase.SetByteAsString(Value)
        End Set
    End Property


    Public Overridable Property s_Anexos_idx() As String
        Get
            If MyBase.IsColumnNull("Anexos_idx") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_idx, "Anexos_idx"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then MyBase.SetColumnNull("Anexos_idx") Else Me.Anexos_idx = MyBase.SetByteAsString(Value)
        End Set
    End Property


    ''' <summary>
    ''' Dates as text: the accepted and produced formats are those of GetDateTimeAsString and
    ''' SetDateTimeAsString, not of this property.
    ''' </summary>
    Public Overridable Property s_DataCad_idx() As String
        Get
            If MyBase.IsColumnNull("DataCad_idx") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_idx, "DataCad_idx"))
        End Get

        Set(ByVal Value As String)
            ' An empty string stores null here; any other text must be something
            ' SetDateTimeAsString can convert before it reaches DataCad_idx.
            If String.Empty = value Then MyBase.SetColumnNull("DataCad_idx") Else Me.DataCad_idx = MyBase.SetDateTimeAsString(Value)
        End Set
    End Property


    Public Overridable Property s_UsrCad_idx() As String
        Get
            If MyBase.IsColumnNull("UsrCad_idx") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_idx, "UsrCad_idx"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then MyBase.SetColumnNull("UsrCad_idx") Else Me.UsrCad_idx = MyBase.SetStringAsString(Value)
        End Set
    End Property


    Public Overridable Property s_DeParaWebService_idx() As String
        Get
            If MyBase.IsColumnNull("DeParaWebService_idx") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.DeParaWebService_idx, "DeParaWebService_idx"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then MyBase.SetColumnNull("DeParaWebService_idx") Else Me.DeParaWebService_idx = MyBase.SetStringAsString(Value)
        End Set
    End Property


    ''' <summary>
    ''' Integer view of the column; the conversion both ways is done by GetIntegerAsString and
    ''' SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_DiasCarenciaFechamento_idx() As String
        Get
            If MyBase.IsColumnNull("DiasCarenciaFechamento_idx") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.DiasCarenciaFechamento_idx, "DiasCarenciaFechamento_idx"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then MyBase.SetColumnNull("DiasCarenciaFechamento_idx") Else Me.DiasCarenciaFechamento_idx = MyBase.SetIntegerAsString(Value)
        End Set
    End Property


    ''' <summary>
    ''' Boolean view; the text written out and accepted back is whatever GetBooleanAsString and
    ''' SetBooleanAsString use.
    ''' </summary>
    Public Overridable Property s_AtualizaAutomatico_idx() As String
        Get
            If MyBase.IsColumnNull("AtualizaAutomatico_idx") Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AtualizaAutomatico_idx, "AtualizaAutomatico_idx"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then MyBase.SetColumnNull("AtualizaAutomatico_idx") Else Me.AtualizaAutomatico_idx = MyBase.SetBooleanAsString(Value)
        End Set
    End Property


    ''' <summary>
    ''' Byte view of TipoIndice_idx; an empty string maps to null both ways, matching how AddNew and
    ''' GetInfoData treat this column.
    ''' </summary>
    Public Overridable Property s_TipoIndice_idx() As String
        Get
            If MyBase.IsColumnNull("TipoIndice_idx") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoIndice_idx, "TipoIndice_idx"))
        End Get

        Set(ByVal Value As String)
            If String.Empty = value Then MyBase.SetColumnNull("TipoIndice_idx") Else Me.TipoIndice_idx = MyBase.SetByteAsString(Value)
        End Set
    End Property


    ''' <summary>
    ''' Created on the first read of Where and reused afterwards, so conditions cached in it stay
    ''' attached to this entity until WhereClauseReset runs.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on the first read of Aggregate and reused afterwards, so aggregate parameters cached
    ''' in it stay until AggregateClauseReset runs.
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


    ''' <summary>
    ''' Builds a parameterized INSERT over all fifteen columns. Column names come from the parameter
    ''' names with @ removed, and one ? placeholder is written per parameter, so the column list and
    ''' placeholders line up by position with the order set in CreateParameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim csCols, csParams As New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each param As Parameter In cmd.Parameters
            ' With @Cod_idx and @Descr_idx as the first two parameters the builders would hold
            ' "[Cod_idx],[Descr_idx]," and "?,?,"; each ends in a comma that the String.Format
            ' call below cuts off.
            csCols.Append("[")
            csCols.Append(param.Name.Replace("@", ""))
            csCols.Append("],")
            csParams.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma; it relies on CreateParameters adding
        ' at least one parameter, since an empty builder would give a length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
        csCols.ToString(0, csCols.Length - 1), csParams.ToString(0, csParams.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Builds the UPDATE from the same fifteen parameters; the SQL text comes from the base class's
    ''' GetSQLUpdate, which receives the whole parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim sqlUpdate As String

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        sqlUpdate = GetSQLUpdate(cmd.Parameters)

        cmd.CommandText = sqlUpdate

        Return cmd
    End Function


    ''' <summary>
    ''' Builds a DELETE by key with only the Cod_idx parameter; as in LoadByPrimaryKey, the text
    ''' from CriaDeclaracaoParametros comes first and the key condition from GetWherePrimaryKey
    ''' last.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sql As New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText


        cmd.Parameters.Append(_Indices.Parameters.Cod_idx)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)


        ' += appends to the text already built from the parameter; a plain assignment here would
        ' discard it.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Defines the parameter order shared by the INSERT and UPDATE commands; reordering or adding a
    ''' line changes the column positions in both, and each line needs a matching Parameters
    ''' property.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_Indices.Parameters.Cod_idx)
        cmd.Parameters.Append(_Indices.Parameters.Descr_idx)
        cmd.Parameters.Append(_Indices.Parameters.Tipo_idx)
        cmd.Parameters.Append(_Indices.Parameters.IntSing_idx)
        cmd.Parameters.Append(_Indices.Parameters.IntPl_idx)
        cmd.Parameters.Append(_Indices.Parameters.FracSing_idx)
        cmd.Parameters.Append(_Indices.Parameters.FracPl_idx)
        cmd.Parameters.Append(_Indices.Parameters.AtInat_idx)
        cmd.Parameters.Append(_Indices.Parameters.Anexos_idx)
        cmd.Parameters.Append(_Indices.Parameters.DataCad_idx)
        cmd.Parameters.Append(_Indices.Parameters.UsrCad_idx)
        cmd.Parameters.Append(_Indices.Parameters.DeParaWebService_idx)
        cmd.Parameters.Append(_Indices.Parameters.DiasCarenciaFechamento_idx)
        cmd.Parameters.Append(_Indices.Parameters.AtualizaAutomatico_idx)
        cmd.Parameters.Append(_Indices.Parameters.TipoIndice_idx)
    End Sub


    ''' <summary>
    ''' The only key column is Cod_idx; this one-element array is what the base class gets when it
    ''' asks for the primary-key fields.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim pks As String() = New String() {_Indices.ColumnNames.Cod_idx}
        Return pks
    End Function

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward, so
    ''' each call costs up to Index moves. Index &lt;= 0 lands on the first row, and Index &gt;=
    ''' RowCount steps RowCount - 1 times, to the last row. With RowCount 3, Index 2 makes two
    ''' moves and stops on the third row, while Index 7 makes two moves and stops on the last
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With no rows loaded, an Index of 0 or more takes this branch and its loop from 0 To -2
        ' runs zero times, so only Rewind happens; a negative Index takes the Rewind-only branch
        ' below.
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()

            For c As Integer = 0 To (MyBase.RowCount - 2)
                MyBase.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()

            ' Runs Index times from the first row; for example Index 1 makes one MoveNext and
            ' lands on the second row.
            For c As Integer = 0 To (Index - 1)
                MyBase.MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Backing field for Joins; it stays Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Define Query Joins that can be assigned to the ListJoinsParameter when performing Joins. 
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs only in this branch, so the query is handed the proxy once, on the
                ' first read of Joins.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property


    ''' <summary>
    ''' Shared validation step for AddNew, Insert and Alter; the bare Throw in the handler rethrows
    ''' the same exception with its stack trace kept, so callers receive ExceptionValoresInvalidos
    ''' unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objIndicesInfo As IndicesInfo)
        Try


            Me.ValidaDadosNotNull(objIndicesInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Cod_idx As String)
    End Sub

    ''' <summary>
    ''' Collects each missing required field name into Retorno, followed by a comma, and throws once
    ''' at the end so all missing fields are reported together. For example, with Cod_idx and
    ''' UsrCad_idx both Nothing, Retorno becomes "Cod_idx,UsrCad_idx,", trailing comma included, and
    ''' that text goes into the exception.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objIndicesInfo As IndicesInfo)
        Dim Retorno As String = ""
        Try

            ' The checks cover Cod_idx, Descr_idx, IntSing_idx, IntPl_idx, FracSing_idx,
            ' FracPl_idx, DataCad_idx and UsrCad_idx; the byte, integer and Boolean columns and
            ' the three nullable columns are not checked here.
            If objIndicesInfo.Cod_idx Is Nothing Then Retorno += "Cod_idx,"
            If objIndicesInfo.Descr_idx Is Nothing Then Retorno += "Descr_idx,"
            If objIndicesInfo.IntSing_idx Is Nothing Then Retorno += "IntSing_idx,"
            If objIndicesInfo.IntPl_idx Is Nothing Then Retorno += "IntPl_idx,"
            If objIndicesInfo.FracSing_idx Is Nothing Then Retorno += "FracSing_idx,"
            If objIndicesInfo.FracPl_idx Is Nothing Then Retorno += "FracPl_idx,"
            If objIndicesInfo.DataCad_idx = "#12:00:00 AM#" Then Retorno += "DataCad_idx,"
            If objIndicesInfo.UsrCad_idx Is Nothing Then Retorno += "UsrCad_idx,"

            ' An empty Retorno means every check passed and the method returns normally.
            If Retorno <> "" Then
                Throw New ExceptionValoresInvalidos("", Retorno)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds or updates a loaded row from an IndicesInfo. After validation, if rows are loaded it
    ''' looks the key up and adds a new row only when the lookup ends at EOF; on a match the current
    ''' row is overwritten instead. With no rows loaded a new row is always added, and the fields
    ''' are then copied across.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objIndicesInfo As IndicesInfo)
        Try
            Me.ValidaDados(objIndicesInfo)

            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objIndicesInfo)
                ' EOF after the lookup means no loaded row has this Cod_idx; otherwise the cursor
                ' stays on the match and the assignments below update it in place.
                If DefaultView.Eof Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Each assignment writes to the current row, so this must come after the AddNew or
            ' lookup above; Cod_idx is written even on a match, where it keeps the same value.
            Cod_idx = objIndicesInfo.Cod_idx
            Descr_idx = objIndicesInfo.Descr_idx
            Tipo_idx = objIndicesInfo.Tipo_idx
            IntSing_idx = objIndicesInfo.IntSing_idx
            IntPl_idx = objIndicesInfo.IntPl_idx
            FracSing_idx = objIndicesInfo.FracSing_idx
            FracPl_idx = objIndicesInfo.FracPl_idx
            AtInat_idx = objIndicesInfo.AtInat_idx

            ' The three nullable columns, Anexos_idx, DeParaWebService_idx and TipoIndice_idx,
            ' copy the null state from the info object instead of its value; every other column is
            ' assigned directly.
            If objIndicesInfo.IsColumnNull(objIndicesInfo.ColumnNames.Anexos_idx) Then
                MyBase.SetColumnNull(objIndicesInfo.ColumnNames.Anexos_idx)
            Else
                Anexos_idx = objIndicesInfo.Anexos_idx
            End If
            DataCad_idx = objIndicesInfo.DataCad_idx
            UsrCad_idx = objIndicesInfo.UsrCad_idx

            If objIndicesInfo.IsColumnNull(objIndicesInfo.ColumnNames.DeParaWebService_idx) Then
                MyBase.SetColumnNull(objIndicesInfo.ColumnNames.DeParaWebService_idx)
            Else
                DeParaWebService_idx = objIndicesInfo.DeParaWebService_idx
            End If
            DiasCarenciaFechamento_idx = objIndicesInfo.DiasCarenciaFechamento_idx
            AtualizaAutomatico_idx = objIndicesInfo.AtualizaAutomatico_idx

            If objIndicesInfo.IsColumnNull(objIndicesInfo.ColumnNames.TipoIndice_idx) Then
                MyBase.SetColumnNull(objIndicesInfo.ColumnNames.TipoIndice_idx)
            Else
                TipoIndice_idx = objIndicesInfo.TipoIndice_idx
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then passes the info object to the base Insert; invalid input throws before the
    ''' base class is called.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objIndicesInfo As IndicesInfo)
        Try
            Me.ValidaDados(objIndicesInfo)
            MyBase.Insert(objIndicesInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as Insert, but ending in the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objIndicesInfo As IndicesInfo)
        Try
            Me.ValidaDados(objIndicesInfo)
            MyBase.Alter(objIndicesInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an IndicesInfo carrying only the key and hands it to the other Delete overload, so
    ''' Cod_idx is the only value that matters when deleting by key.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Cod_idx As String)
        Try
            Me.ValidaDELETE(Cod_idx)
            Dim objIndicesInfo As New IndicesInfo()
            objIndicesInfo.Cod_idx = Cod_idx
            Me.Delete(objIndicesInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then, if rows are loaded, finds the same key among them
    ''' and removes it from DefaultView as well.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objIndicesInfo As IndicesInfo)
        Dim obj As Indices = New Indices()
        Try
            Me.ValidaDELETE(objIndicesInfo.Cod_idx)
            MyBase.Delete(objIndicesInfo)
            ' With RowCount 0 there are no loaded rows to update, so the lookup is skipped.
            If MyBase.RowCount <> 0 Then

                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the lookup, which
                ' moves DefaultView; any new cursor work here belongs between the two calls.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The lookup object has only Cod_idx set, so none of the caller's other field
                ' values are passed to it.
                Dim objInfo As New IndicesInfo()
                objInfo.Cod_idx = objIndicesInfo.Cod_idx
                MyBase.FindByPrimaryKey(objInfo)
                If Not DefaultView.Eof Then
                    ' Removes only the row the lookup landed on, then calls AcceptChanges for that
                    ' same current row.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new IndicesInfo. The fields are filled unless DefaultView is at
    ''' BOF or EOF, where there is no current row; then the info comes back with its default values.
    ''' </summary>
    Public Function GetInfoData() As IndicesInfo
        ' A new IndicesInfo is created on each call, so later edits to it do not change the loaded
        ' row.
        Dim info As New IndicesInfo()
        If DefaultView.Eof = False AndAlso DefaultView.Bof = False Then
            info.Cod_idx = Me.Cod_idx
            info.Descr_idx = Me.Descr_idx
            info.Tipo_idx = Me.Tipo_idx
            info.IntSing_idx = Me.IntSing_idx
            info.IntPl_idx = Me.IntPl_idx
            info.FracSing_idx = Me.FracSing_idx
            info.FracPl_idx = Me.FracPl_idx
            info.AtInat_idx = Me.AtInat_idx

            ' For the three nullable columns a null leaves the info field at its default instead
            ' of reading the typed property.
            If Not MyBase.IsColumnNull("Anexos_idx") Then
                info.Anexos_idx = Me.Anexos_idx
            End If

            info.DataCad_idx = Me.DataCad_idx
            info.UsrCad_idx = Me.UsrCad_idx

            If Not MyBase.IsColumnNull("DeParaWebService_idx") Then
                info.DeParaWebService_idx = Me.DeParaWebService_idx
            End If
            info.DiasCarenciaFechamento_idx = Me.DiasCarenciaFechamento_idx
            info.AtualizaAutomatico_idx = Me.AtualizaAutomatico_idx

            If Not MyBase.IsColumnNull("TipoIndice_idx") Then
                info.TipoIndice_idx = Me.TipoIndice_idx
            End If
        End If

        Return info
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Parameter definitions: each getter calls CriaADODBAParameter with the @-prefixed column
    ''' name, its SqlDbType and a size, which is the character length for VarChar and 0 for the
    ''' fixed-size types.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Key column, VarChar of size 5; LoadByPrimaryKey, GetDeleteCommand and the where,
        ''' aggregate and join helpers all use this definition.
        ''' </summary>
        Public Shared ReadOnly Property Cod_idx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                 "@Cod_idx", _
                 SqlDbType.VarChar, _
                 5)
            End Get
        End Property

        ''' <summary>
        ''' VarChar 30, the widest text column in this table.
        ''' </summary>
        Public Shared ReadOnly Property Descr_idx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                 "@Descr_idx", _
                 SqlDbType.VarChar, _
                 30)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt with size 0, as for every fixed-size type in this class.
        ''' </summary>
        Public Shared ReadOnly Property Tipo_idx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                 "@Tipo_idx", _
                 SqlDbType.TinyInt, _
                 0)
            End Get
        End Property

        Public Shared ReadOnly Property IntSing_idx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                 "@IntSing_idx", _
                 SqlDbType.VarChar, _
                 20)
            End Get
        End Property

        Public Shared ReadOnly Property IntPl_idx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                 "@IntPl_idx", _
                 SqlDbType.VarChar, _
                 20)
            End Get
        End Property

        Public Shared ReadOnly Property FracSing_idx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                 "@FracSing_idx", _
                 SqlDbType.VarChar, _
                 20)
            End Get
        End Property

        Public Shared ReadOnly Property FracPl_idx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                 "@FracPl_idx", _
                 SqlDbType.VarChar, _
                 20)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_idx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                 "@AtInat_idx", _
                 SqlDbType.TinyInt, _
                 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_idx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                 "@Anexos_idx", _
                 SqlDbType.TinyInt, _
                 0)
            End Get
        End Property

        ''' <summary>
        ''' DateTime with size 0; its value comes from the DataCad_idx property when the commands
        ''' are built from CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property DataCad_idx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                 "@DataCad_idx", _
                 SqlDbType.DateTime, _
                 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar of size 8 for UsrCad_idx.
        ''' </summary>
        Public Shared ReadOnly Property UsrCad_idx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                 "@UsrCad_idx", _
                 SqlDbType.VarChar, _
                 8)
            End Get
        End Property

        Public Shared ReadOnly Property DeParaWebService_idx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                 "@DeParaWebService_idx", _
                 SqlDbType.VarChar, _
                 25)
            End Get
        End Property

        ''' <summary>
        ''' Int with size 0, matching the Integer property.
        ''' </summary>
        Public Shared ReadOnly Property DiasCarenciaFechamento_idx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                 "@DiasCarenciaFechamento_idx", _
                 SqlDbType.Int, _
                 0)
            End Get
        End Property

        ''' <summary>
        ''' Bit with size 0, matching the Boolean property.
        ''' </summary>
        Public Shared ReadOnly Property AtualizaAutomatico_idx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                 "@AtualizaAutomatico_idx", _
                 SqlDbType.Bit, _
                 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoIndice_idx As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( _
                 "@TipoIndice_idx", _
                 SqlDbType.TinyInt, _
                 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames - IndicesColumnNames"

    ''' <summary>
    ''' COM-visible counterpart of ColumnNames; each property returns the same text as the constant
    ''' of the same name.
    ''' </summary>
    <ComClass()> _
    Public Class IndicesColumnNames

        Public ReadOnly Property Cod_idx() As String
            Get
                Return "Cod_idx"
            End Get
        End Property

        Public ReadOnly Property Descr_idx() As String
            Get
                Return "Descr_idx"
            End Get
        End Property

        Public ReadOnly Property Tipo_idx() As String
            Get
                Return "Tipo_idx"
            End Get
        End Property

        Public ReadOnly Property IntSing_idx() As String
            Get
                Return "IntSing_idx"
            End Get
        End Property

        Public ReadOnly Property IntPl_idx() As String
            Get
                Return "IntPl_idx"
            End Get
        End Property

        Public ReadOnly Property FracSing_idx() As String
            Get
                Return "FracSing_idx"
            End Get
        End Property

        Public ReadOnly Property FracPl_idx() As String
            Get
                Return "FracPl_idx"
            End Get
        End Property

        Public ReadOnly Property AtInat_idx() As String
            Get
                Return "AtInat_idx"
            End Get
        End Property

        Public ReadOnly Property Anexos_idx() As String
            Get
                Return "Anexos_idx"
            End Get
        End Property

        Public ReadOnly Property DataCad_idx() As String
            Get
                Return "DataCad_idx"
            End Get
        End Property

        Public ReadOnly Property UsrCad_idx() As String
            Get
                Return "UsrCad_idx"
            End Get
        End Property

        Public ReadOnly Property DeParaWebService_idx() As String
            Get
                Return "DeParaWebService_idx"
            End Get
        End Property

        Public ReadOnly Property DiasCarenciaFechamento_idx() As String
            Get
                Return "DiasCarenciaFechamento_idx"
            End Get
        End Property

        Public ReadOnly Property AtualizaAutomatico_idx() As String
            Get
                Return "AtualizaAutomatico_idx"
            End Get
        End Property

        Public ReadOnly Property TipoIndice_idx() As String
            Get
                Return "TipoIndice_idx"
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Column names as constants; where, aggregate and join conditions are keyed by these strings,
    ''' and the INSERT derives its column names from the parameter names without @, so both sets of
    ''' names have to stay identical.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Cod_idx As String = "Cod_idx"
        Public Const Descr_idx As String = "Descr_idx"
        Public Const Tipo_idx As String = "Tipo_idx"
        Public Const IntSing_idx As String = "IntSing_idx"
        Public Const IntPl_idx As String = "IntPl_idx"
        Public Const FracSing_idx As String = "FracSing_idx"
        Public Const FracPl_idx As String = "FracPl_idx"
        Public Const AtInat_idx As String = "AtInat_idx"
        Public Const Anexos_idx As String = "Anexos_idx"
        Public Const DataCad_idx As String = "DataCad_idx"
        Public Const UsrCad_idx As String = "UsrCad_idx"
        Public Const DeParaWebService_idx As String = "DeParaWebService_idx"
        Public Const DiasCarenciaFechamento_idx As String = "DiasCarenciaFechamento_idx"
        Public Const AtualizaAutomatico_idx As String = "AtualizaAutomatico_idx"
        Public Const TipoIndice_idx As String = "TipoIndice_idx"

    End Class
#End Region

    ''' <summary>
    ''' One Field slot per column for GetField; the class is private and only the typed accessors
    ''' use it.
    ''' </summary>
    Private Class MyFields
        Public Property Cod_idx() As Field
        Public Property Descr_idx() As Field
        Public Property Tipo_idx() As Field
        Public Property IntSing_idx() As Field
        Public Property IntPl_idx() As Field
        Public Property FracSing_idx() As Field
        Public Property FracPl_idx() As Field
        Public Property AtInat_idx() As Field
        Public Property Anexos_idx() As Field
        Public Property DataCad_idx() As Field
        Public Property UsrCad_idx() As Field
        Public Property DeParaWebService_idx() As Field
        Public Property DiasCarenciaFechamento_idx() As Field
        Public Property AtualizaAutomatico_idx() As Field
        Public Property TipoIndice_idx() As Field
    End Class

#Region "WhereClause"

    ''' <summary>
    ''' Builds equality filters on the entity's Query. Reading a column property the first time
    ''' creates a WhereParameter through TearOff, which registers it with the query; later reads
    ''' return the cached instance, so repeated reads do not add duplicates.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity supplies both the Query the conditions are added to and the QuerySource they
        ''' are registered under.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' TearOff is created once per clause; unlike the cached column properties, each read of
        ''' one of its properties registers another parameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning clause so each property can reach that clause's entity and query.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Creates an Equal condition on Cod_idx and adds it to the query under the entity's
            ''' QuerySource on every read, so reading it twice yields two separate conditions on the
            ''' same column.
            ''' </summary>
            Public ReadOnly Property Cod_idx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_Indices.ColumnNames.Cod_idx, Parameters.Cod_idx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_idx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_Indices.ColumnNames.Descr_idx, Parameters.Descr_idx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_idx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_Indices.ColumnNames.Tipo_idx, Parameters.Tipo_idx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntSing_idx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_Indices.ColumnNames.IntSing_idx, Parameters.IntSing_idx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntPl_idx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_Indices.ColumnNames.IntPl_idx, Parameters.IntPl_idx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FracSing_idx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_Indices.ColumnNames.FracSing_idx, Parameters.FracSing_idx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FracPl_idx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_Indices.ColumnNames.FracPl_idx, Parameters.FracPl_idx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_idx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_Indices.ColumnNames.AtInat_idx, Parameters.AtInat_idx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_idx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_Indices.ColumnNames.Anexos_idx, Parameters.Anexos_idx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_idx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_Indices.ColumnNames.DataCad_idx, Parameters.DataCad_idx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_idx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_Indices.ColumnNames.UsrCad_idx, Parameters.UsrCad_idx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeParaWebService_idx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_Indices.ColumnNames.DeParaWebService_idx, Parameters.DeParaWebService_idx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasCarenciaFechamento_idx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_Indices.ColumnNames.DiasCarenciaFechamento_idx, Parameters.DiasCarenciaFechamento_idx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtualizaAutomatico_idx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_Indices.ColumnNames.AtualizaAutomatico_idx, Parameters.AtualizaAutomatico_idx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoIndice_idx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(_Indices.ColumnNames.TipoIndice_idx, Parameters.TipoIndice_idx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Owning WhereClause; its private _entity field is reachable here because this class
            ''' is nested inside it.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Caches the first TearOff result, so later reads hand back the same object already
        ''' registered with the query.
        ''' </summary>
        Public ReadOnly Property Cod_idx() As WhereParameter
            Get
                If _Cod_idx_W Is Nothing Then
                    _Cod_idx_W = TearOff.Cod_idx
                End If
                Return _Cod_idx_W
            End Get
        End Property

        Public ReadOnly Property Descr_idx() As WhereParameter
            Get
                If _Descr_idx_W Is Nothing Then
                    _Descr_idx_W = TearOff.Descr_idx
                End If
                Return _Descr_idx_W
            End Get
        End Property

        Public ReadOnly Property Tipo_idx() As WhereParameter
            Get
                If _Tipo_idx_W Is Nothing Then
                    _Tipo_idx_W = TearOff.Tipo_idx
                End If
                Return _Tipo_idx_W
            End Get
        End Property

        Public ReadOnly Property IntSing_idx() As WhereParameter
            Get
                If _IntSing_idx_W Is Nothing Then
                    _IntSing_idx_W = TearOff.IntSing_idx
                End If
                Return _IntSing_idx_W
            End Get
        End Property

        Public ReadOnly Property IntPl_idx() As WhereParameter
            Get
                If _IntPl_idx_W Is Nothing Then
                    _IntPl_idx_W = TearOff.IntPl_idx
                End If
                Return _IntPl_idx_W
            End Get
        End Property

        Public ReadOnly Property FracSing_idx() As WhereParameter
            Get
                If _FracSing_idx_W Is Nothing Then
                    _FracSing_idx_W = TearOff.FracSing_idx
                End If
                Return _FracSing_idx_W
            End Get
        End Property

        Public ReadOnly Property FracPl_idx() As WhereParameter
            Get
                If _FracPl_idx_W Is Nothing Then
                    _FracPl_idx_W = TearOff.FracPl_idx
                End If
                Return _FracPl_idx_W
            End Get
        End Property

        Public ReadOnly Property AtInat_idx() As WhereParameter
            Get
                If _AtInat_idx_W Is Nothing Then
                    _AtInat_idx_W = TearOff.AtInat_idx
                End If
                Return _AtInat_idx_W
            End Get
        End Property

        Public ReadOnly Property Anexos_idx() As WhereParameter
            Get
                If _Anexos_idx_W Is Nothing Then
                    _Anexos_idx_W = TearOff.Anexos_idx
                End If
                Return _Anexos_idx_W
            End Get
        End Property

        Public ReadOnly Property DataCad_idx() As WhereParameter
            Get
                If _DataCad_idx_W Is Nothing Then
                    _DataCad_idx_W = TearOff.DataCad_idx
                End If
                Return _DataCad_idx_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_idx() As WhereParameter
            Get
                If _UsrCad_idx_W Is Nothing Then
                    _UsrCad_idx_W = TearOff.UsrCad_idx
                End If
                Return _UsrCad_idx_W
            End Get
        End Property

        Public ReadOnly Property DeParaWebService_idx() As WhereParameter
            Get
                If _DeParaWebService_idx_W Is Nothing Then
                    _DeParaWebService_idx_W = TearOff.DeParaWebService_idx
                End If
                Return _DeParaWebService_idx_W
            End Get
        End Property

        Public ReadOnly Property DiasCarenciaFechamento_idx() As WhereParameter
            Get
                If _DiasCarenciaFechamento_idx_W Is Nothing Then
                    _DiasCarenciaFechamento_idx_W = TearOff.DiasCarenciaFechamento_idx
                End If
                Return _DiasCarenciaFechamento_idx_W
            End Get
        End Property

        Public ReadOnly Property AtualizaAutomatico_idx() As WhereParameter
            Get
                If _AtualizaAutomatico_idx_W Is Nothing Then
                    _AtualizaAutomatico_idx_W = TearOff.AtualizaAutomatico_idx
                End If
                Return _AtualizaAutomatico_idx_W
            End Get
        End Property

        Public ReadOnly Property TipoIndice_idx() As WhereParameter
            Get
                If _TipoIndice_idx_W Is Nothing Then
                    _TipoIndice_idx_W = TearOff.TipoIndice_idx
                End If
                Return _TipoIndice_idx_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached parameter and flushes the query's where parameters; doing both keeps
        ''' the cache and the query in step, and the next property read registers a new parameter.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Cod_idx_W = Nothing
            Me._Descr_idx_W = Nothing
            Me._Tipo_idx_W = Nothing
            Me._IntSing_idx_W = Nothing
            Me._IntPl_idx_W = Nothing
            Me._FracSing_idx_W = Nothing
            Me._FracPl_idx_W = Nothing
            Me._AtInat_idx_W = Nothing
            Me._Anexos_idx_W = Nothing
            Me._DataCad_idx_W = Nothing
            Me._UsrCad_idx_W = Nothing
            Me._DeParaWebService_idx_W = Nothing
            Me._DiasCarenciaFechamento_idx_W = Nothing
            Me._AtualizaAutomatico_idx_W = Nothing
            Me._TipoIndice_idx_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Per-column cache filled by the properties above and emptied by WhereClauseReset.
        ''' </summary>
        Private _Cod_idx_W As WhereParameter = Nothing
        Private _Descr_idx_W As WhereParameter = Nothing
        Private _Tipo_idx_W As WhereParameter = Nothing
        Private _IntSing_idx_W As WhereParameter = Nothing
        Private _IntPl_idx_W As WhereParameter = Nothing
        Private _FracSing_idx_W As WhereParameter = Nothing
        Private _FracPl_idx_W As WhereParameter = Nothing
        Private _AtInat_idx_W As WhereParameter = Nothing
        Private _Anexos_idx_W As WhereParameter = Nothing
        Private _DataCad_idx_W As WhereParameter = Nothing
        Private _UsrCad_idx_W As WhereParameter = Nothing
        Private _DeParaWebService_idx_W As WhereParameter = Nothing
        Private _DiasCarenciaFechamento_idx_W As WhereParameter = Nothing
        Private _AtualizaAutomatico_idx_W As WhereParameter = Nothing
        Private _TipoIndice_idx_W As WhereParameter = Nothing
        ''' <summary>
        ''' Entity whose Query and QuerySource the tear-offs write to.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#Region "AggregateClause"

    ''' <summary>
    ''' Same caching scheme as WhereClause, but for aggregates: the first read of a column creates a
    ''' parameter through TearOff and adds it with AddAggregateParameter, and AggregateClauseReset
    ''' clears the cache and flushes them from the query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' The entity supplies the Query that aggregate parameters are added to.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause; each read of one of its properties adds another aggregate
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Adds a new aggregate parameter for Cod_idx on every read; unlike the where tear-off,
            ''' no QuerySource is passed with it.
            ''' </summary>
            Public ReadOnly Property Cod_idx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_Indices.ColumnNames.Cod_idx, Parameters.Cod_idx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_idx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_Indices.ColumnNames.Descr_idx, Parameters.Descr_idx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_idx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_Indices.ColumnNames.Tipo_idx, Parameters.Tipo_idx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntSing_idx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_Indices.ColumnNames.IntSing_idx, Parameters.IntSing_idx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntPl_idx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_Indices.ColumnNames.IntPl_idx, Parameters.IntPl_idx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FracSing_idx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_Indices.ColumnNames.FracSing_idx, Parameters.FracSing_idx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FracPl_idx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_Indices.ColumnNames.FracPl_idx, Parameters.FracPl_idx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_idx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_Indices.ColumnNames.AtInat_idx, Parameters.AtInat_idx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_idx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_Indices.ColumnNames.Anexos_idx, Parameters.Anexos_idx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_idx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_Indices.ColumnNames.DataCad_idx, Parameters.DataCad_idx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_idx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_Indices.ColumnNames.UsrCad_idx, Parameters.UsrCad_idx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeParaWebService_idx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_Indices.ColumnNames.DeParaWebService_idx, Parameters.DeParaWebService_idx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasCarenciaFechamento_idx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_Indices.ColumnNames.DiasCarenciaFechamento_idx, Parameters.DiasCarenciaFechamento_idx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtualizaAutomatico_idx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_Indices.ColumnNames.AtualizaAutomatico_idx, Parameters.AtualizaAutomatico_idx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoIndice_idx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(_Indices.ColumnNames.TipoIndice_idx, Parameters.TipoIndice_idx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Owning AggregateClause, used to reach its entity's Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Caches the first TearOff result, so repeated reads add only one aggregate parameter for
        ''' Cod_idx.
        ''' </summary>
        Public ReadOnly Property Cod_idx() As AggregateParameter
            Get
                If _Cod_idx_W Is Nothing Then
                    _Cod_idx_W = TearOff.Cod_idx
                End If
                Return _Cod_idx_W
            End Get
        End Property

        Public ReadOnly Property Descr_idx() As AggregateParameter
            Get
                If _Descr_idx_W Is Nothing Then
                    _Descr_idx_W = TearOff.Descr_idx
                End If
                Return _Descr_idx_W
            End Get
        End Property

        Public ReadOnly Property Tipo_idx() As AggregateParameter
            Get
                If _Tipo_idx_W Is Nothing Then
                    _Tipo_idx_W = TearOff.Tipo_idx
                End If
                Return _Tipo_idx_W
            End Get
        End Property

        Public ReadOnly Property IntSing_idx() As AggregateParameter
            Get
                If _IntSing_idx_W Is Nothing Then
                    _IntSing_idx_W = TearOff.IntSing_idx
                End If
                Return _IntSing_idx_W
            End Get
        End Property

        Public ReadOnly Property IntPl_idx() As AggregateParameter
            Get
                If _IntPl_idx_W Is Nothing Then
                    _IntPl_idx_W = TearOff.IntPl_idx
                End If
                Return _IntPl_idx_W
            End Get
        End Property

        Public ReadOnly Property FracSing_idx() As AggregateParameter
            Get
                If _FracSing_idx_W Is Nothing Then
                    _FracSing_idx_W = TearOff.FracSing_idx
                End If
                Return _FracSing_idx_W
            End Get
        End Property

        Public ReadOnly Property FracPl_idx() As AggregateParameter
            Get
                If _FracPl_idx_W Is Nothing Then
                    _FracPl_idx_W = TearOff.FracPl_idx
                End If
                Return _FracPl_idx_W
            End Get
        End Property

        Public ReadOnly Property AtInat_idx() As AggregateParameter
            Get
                If _AtInat_idx_W Is Nothing Then
                    _AtInat_idx_W = TearOff.AtInat_idx
                End If
                Return _AtInat_idx_W
            End Get
        End Property

        Public ReadOnly Property Anexos_idx() As AggregateParameter
            Get
                If _Anexos_idx_W Is Nothing Then
                    _Anexos_idx_W = TearOff.Anexos_idx
                End If
                Return _Anexos_idx_W
            End Get
        End Property

        Public ReadOnly Property DataCad_idx() As AggregateParameter
            Get
                If _DataCad_idx_W Is Nothing Then
                    _DataCad_idx_W = TearOff.DataCad_idx
                End If
                Return _DataCad_idx_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_idx() As AggregateParameter
            Get
                If _UsrCad_idx_W Is Nothing Then
                    _UsrCad_idx_W = TearOff.UsrCad_idx
                End If
                Return _UsrCad_idx_W
            End Get
        End Property

        Public ReadOnly Property DeParaWebService_idx() As AggregateParameter
            Get
                If _DeParaWebService_idx_W Is Nothing Then
                    _DeParaWebService_idx_W = TearOff.DeParaWebService_idx
                End If
                Return _DeParaWebService_idx_W
            End Get
        End Property

        Public ReadOnly Property DiasCarenciaFechamento_idx() As AggregateParameter
            Get
                If _DiasCarenciaFechamento_idx_W Is Nothing Then
                    _DiasCarenciaFechamento_idx_W = TearOff.DiasCarenciaFechamento_idx
                End If
                Return _DiasCarenciaFechamento_idx_W
            End Get
        End Property

        Public ReadOnly Property AtualizaAutomatico_idx() As AggregateParameter
            Get
                If _AtualizaAutomatico_idx_W Is Nothing Then
                    _AtualizaAutomatico_idx_W = TearOff.AtualizaAutomatico_idx
                End If
                Return _AtualizaAutomatico_idx_W
            End Get
        End Property

        Public ReadOnly Property TipoIndice_idx() As AggregateParameter
            Get
                If _TipoIndice_idx_W Is Nothing Then
                    _TipoIndice_idx_W = TearOff.TipoIndice_idx
                End If
                Return _TipoIndice_idx_W
            End Get
        End Property

        ''' <summary>
        ''' Empties every cached field and flushes the query's aggregate parameters, so the next
        ''' read of a column property creates and adds a fresh one.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Cod_idx_W = Nothing
            Me._Descr_idx_W = Nothing
            Me._Tipo_idx_W = Nothing
            Me._IntSing_idx_W = Nothing
            Me._IntPl_idx_W = Nothing
            Me._FracSing_idx_W = Nothing
            Me._FracPl_idx_W = Nothing
            Me._AtInat_idx_W = Nothing
            Me._Anexos_idx_W = Nothing
            Me._DataCad_idx_W = Nothing
            Me._UsrCad_idx_W = Nothing
            Me._DeParaWebService_idx_W = Nothing
            Me._DiasCarenciaFechamento_idx_W = Nothing
            Me._AtualizaAutomatico_idx_W = Nothing
            Me._TipoIndice_idx_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Per-column cache filled by the properties above and emptied by AggregateClauseReset.
        ''' </summary>
        Private _Cod_idx_W As AggregateParameter = Nothing
        Private _Descr_idx_W As AggregateParameter = Nothing
        Private _Tipo_idx_W As AggregateParameter = Nothing
        Private _IntSing_idx_W As AggregateParameter = Nothing
        Private _IntPl_idx_W As AggregateParameter = Nothing
        Private _FracSing_idx_W As AggregateParameter = Nothing
        Private _FracPl_idx_W As AggregateParameter = Nothing
        Private _AtInat_idx_W As AggregateParameter = Nothing
        Private _Anexos_idx_W As AggregateParameter = Nothing
        Private _DataCad_idx_W As AggregateParameter = Nothing
        Private _UsrCad_idx_W As AggregateParameter = Nothing
        Private _DeParaWebService_idx_W As AggregateParameter = Nothing
        Private _DiasCarenciaFechamento_idx_W As AggregateParameter = Nothing
        Private _AtualizaAutomatico_idx_W As AggregateParameter = Nothing
        Private _TipoIndice_idx_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter; its column properties find or create a JoinCondition for a column
    ''' of this table in that JoinParameter and cache it in this JoinClause instance.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is the shared store; conditions and result columns added through this
        ''' wrapper live there, not in the wrapper.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' TearOff shares the same JoinParameter, so conditions it creates land in the
        ''' JoinConditions collection this clause reads and clears.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result; ClearResultColumn removes every column
        ''' added this way.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and the cached fields together, so no property
        ''' keeps returning a condition that is no longer in the collection.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Cod_idx_J = Nothing
            Me._Descr_idx_J = Nothing
            Me._Tipo_idx_J = Nothing
            Me._IntSing_idx_J = Nothing
            Me._IntPl_idx_J = Nothing
            Me._FracSing_idx_J = Nothing
            Me._FracPl_idx_J = Nothing
            Me._AtInat_idx_J = Nothing
            Me._Anexos_idx_J = Nothing
            Me._DataCad_idx_J = Nothing
            Me._UsrCad_idx_J = Nothing
            Me._DeParaWebService_idx_J = Nothing
            Me._DiasCarenciaFechamento_idx_J = Nothing
            Me._AtualizaAutomatico_idx_J = Nothing
            Me._TipoIndice_idx_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim ColumnName As String

            If (FromJoinClause Is Nothing) Then
                'if the caller is the activerecord itself then we only need the column name.                            
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                'if the caller is another JoinClause then we need the joinedalias of it and the column.
                'Example: [ReferedJoin].[ColumnName]
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            'We will check in the _Joinparameter for an already created JoinCondition for the needed column 
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                'if it exists in the JoinParameter, we use this one
                jc = _joinparameter.JoinConditions.Item(ColumnName)
            Else
                'if it doesnt exists in the JoinParameter, we create a new, add it to the JoinParameter Collection and use this one.
                jc = New JoinCondition(ColumnName, _
                                        ColumnParameter, _
                                        "", _
                                        Operand, _
                                        False, _
                                        Nothing, _
                                        Nothing)

                ' Stored under ColumnName, so a later call with the same column and source gets
                ' this instance back and its Operand argument has no effect.
                _joinparameter.AddJoinCondition(jc)

            End If

            ' The caller receives the stored instance, so settings made on it apply to the
            ' condition held by the JoinParameter.
            Return jc
        End Function

        ''' <summary>
        ''' The first read goes to TearOff, which itself reuses a condition stored under Cod_idx;
        ''' the field then spares that lookup on later reads.
        ''' </summary>
        Public ReadOnly Property Cod_idx() As JoinCondition
            Get
                If _Cod_idx_J Is Nothing Then
                    _Cod_idx_J = Me.TearOff.Cod_idx
                End If
                Return _Cod_idx_J
            End Get
        End Property

        Public ReadOnly Property Descr_idx() As JoinCondition
            Get
                If _Descr_idx_J Is Nothing Then
                    _Descr_idx_J = Me.TearOff.Descr_idx
                End If
                Return _Descr_idx_J
            End Get
        End Property

        Public ReadOnly Property Tipo_idx() As JoinCondition
            Get
                If _Tipo_idx_J Is Nothing Then
                    _Tipo_idx_J = Me.TearOff.Tipo_idx
                End If
                Return _Tipo_idx_J
            End Get
        End Property

        Public ReadOnly Property IntSing_idx() As JoinCondition
            Get
                If _IntSing_idx_J Is Nothing Then
                    _IntSing_idx_J = Me.TearOff.IntSing_idx
                End If
                Return _IntSing_idx_J
            End Get
        End Property

        Public ReadOnly Property IntPl_idx() As JoinCondition
            Get
                If _IntPl_idx_J Is Nothing Then
                    _IntPl_idx_J = Me.TearOff.IntPl_idx
                End If
                Return _IntPl_idx_J
            End Get
        End Property

        Public ReadOnly Property FracSing_idx() As JoinCondition
            Get
                If _FracSing_idx_J Is Nothing Then
                    _FracSing_idx_J = Me.TearOff.FracSing_idx
                End If
                Return _FracSing_idx_J
            End Get
        End Property

        Public ReadOnly Property FracPl_idx() As JoinCondition
            Get
                If _FracPl_idx_J Is Nothing Then
                    _FracPl_idx_J = Me.TearOff.FracPl_idx
                End If
                Return _FracPl_idx_J
            End Get
        End Property

        Public ReadOnly Property AtInat_idx() As JoinCondition
            Get
                If _AtInat_idx_J Is Nothing Then
                    _AtInat_idx_J = Me.TearOff.AtInat_idx
                End If
                Return _AtInat_idx_J
            End Get
        End Property

        Public ReadOnly Property Anexos_idx() As JoinCondition
            Get
                If _Anexos_idx_J Is Nothing Then
                    _Anexos_idx_J = Me.TearOff.Anexos_idx
                End If
                Return _Anexos_idx_J
            End Get
        End Property

        Public ReadOnly Property DataCad_idx() As JoinCondition
            Get
                If _DataCad_idx_J Is Nothing Then
                    _DataCad_idx_J = Me.TearOff.DataCad_idx
                End If
                Return _DataCad_idx_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_idx() As JoinCondition
            Get
                If _UsrCad_idx_J Is Nothing Then
                    _UsrCad_idx_J = Me.TearOff.UsrCad_idx
                End If
                Return _UsrCad_idx_J
            End Get
        End Property

        Public ReadOnly Property DeParaWebService_idx() As JoinCondition
            Get
                If _DeParaWebService_idx_J Is Nothing Then
                    _DeParaWebService_idx_J = Me.TearOff.DeParaWebService_idx
                End If
                Return _DeParaWebService_idx_J
            End Get
        End Property

        Public ReadOnly Property DiasCarenciaFechamento_idx() As JoinCondition
            Get
                If _DiasCarenciaFechamento_idx_J Is Nothing Then
                    _DiasCarenciaFechamento_idx_J = Me.TearOff.DiasCarenciaFechamento_idx
                End If
                Return _DiasCarenciaFechamento_idx_J
            End Get
        End Property

        Public ReadOnly Property AtualizaAutomatico_idx() As JoinCondition
            Get
                If _AtualizaAutomatico_idx_J Is Nothing Then
                    _AtualizaAutomatico_idx_J = Me.TearOff.AtualizaAutomatico_idx
                End If
                Return _AtualizaAutomatico_idx_J
            End Get
        End Property

        Public ReadOnly Property TipoIndice_idx() As JoinCondition
            Get
                If _TipoIndice_idx_J Is Nothing Then
                    _TipoIndice_idx_J = Me.TearOff.TipoIndice_idx
                End If
                Return _TipoIndice_idx_J
            End Get
        End Property

        ''' <summary>
        ''' Per-instance cache; JoinsProxy builds a new JoinClause on each lookup, so these start
        ''' empty each time while the JoinParameter keeps its conditions.
        ''' </summary>
        Private _Cod_idx_J As JoinCondition = Nothing
        Private _Descr_idx_J As JoinCondition = Nothing
        Private _Tipo_idx_J As JoinCondition = Nothing
        Private _IntSing_idx_J As JoinCondition = Nothing
        Private _IntPl_idx_J As JoinCondition = Nothing
        Private _FracSing_idx_J As JoinCondition = Nothing
        Private _FracPl_idx_J As JoinCondition = Nothing
        Private _AtInat_idx_J As JoinCondition = Nothing
        Private _Anexos_idx_J As JoinCondition = Nothing
        Private _DataCad_idx_J As JoinCondition = Nothing
        Private _UsrCad_idx_J As JoinCondition = Nothing
        Private _DeParaWebService_idx_J As JoinCondition = Nothing
        Private _DiasCarenciaFechamento_idx_J As JoinCondition = Nothing
        Private _AtualizaAutomatico_idx_J As JoinCondition = Nothing
        Private _TipoIndice_idx_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Looks conditions up by the plain column name and creates missing ones with the Equal
        ''' operand and the table name Indices as the last constructor argument.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Holds the JoinParameter directly rather than the JoinClause, since every lookup and
            ''' insert goes to its JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Find-or-create on JoinConditions keyed by "Cod_idx", so repeated reads return one
            ''' condition instead of adding duplicates.
            ''' </summary>
            Public ReadOnly Property Cod_idx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_Indices.ColumnNames.Cod_idx) Then
                        where = Me._clause.JoinConditions(_Indices.ColumnNames.Cod_idx)
                    Else
                        where = New JoinCondition(_Indices.ColumnNames.Cod_idx, _Indices.Parameters.Cod_idx, "", WhereParameter.Operand.Equal, False, Nothing, "Indices")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_idx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_Indices.ColumnNames.Descr_idx) Then
                        where = Me._clause.JoinConditions(_Indices.ColumnNames.Descr_idx)
                    Else
                        where = New JoinCondition(_Indices.ColumnNames.Descr_idx, _Indices.Parameters.Descr_idx, "", WhereParameter.Operand.Equal, False, Nothing, "Indices")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_idx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_Indices.ColumnNames.Tipo_idx) Then
                        where = Me._clause.JoinConditions(_Indices.ColumnNames.Tipo_idx)
                    Else
                        where = New JoinCondition(_Indices.ColumnNames.Tipo_idx, _Indices.Parameters.Tipo_idx, "", WhereParameter.Operand.Equal, False, Nothing, "Indices")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntSing_idx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_Indices.ColumnNames.IntSing_idx) Then
                        where = Me._clause.JoinConditions(_Indices.ColumnNames.IntSing_idx)
                    Else
                        where = New JoinCondition(_Indices.ColumnNames.IntSing_idx, _Indices.Parameters.IntSing_idx, "", WhereParameter.Operand.Equal, False, Nothing, "Indices")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntPl_idx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_Indices.ColumnNames.IntPl_idx) Then
                        where = Me._clause.JoinConditions(_Indices.ColumnNames.IntPl_idx)
                    Else
                        where = New JoinCondition(_Indices.ColumnNames.IntPl_idx, _Indices.Parameters.IntPl_idx, "", WhereParameter.Operand.Equal, False, Nothing, "Indices")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property FracSing_idx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_Indices.ColumnNames.FracSing_idx) Then
                        where = Me._clause.JoinConditions(_Indices.ColumnNames.FracSing_idx)
                    Else
                        where = New JoinCondition(_Indices.ColumnNames.FracSing_idx, _Indices.Parameters.FracSing_idx, "", WhereParameter.Operand.Equal, False, Nothing, "Indices")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property FracPl_idx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_Indices.ColumnNames.FracPl_idx) Then
                        where = Me._clause.JoinConditions(_Indices.ColumnNames.FracPl_idx)
                    Else
                        where = New JoinCondition(_Indices.ColumnNames.FracPl_idx, _Indices.Parameters.FracPl_idx, "", WhereParameter.Operand.Equal, False, Nothing, "Indices")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_idx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_Indices.ColumnNames.AtInat_idx) Then
                        where = Me._clause.JoinConditions(_Indices.ColumnNames.AtInat_idx)
                    Else
                        where = New JoinCondition(_Indices.ColumnNames.AtInat_idx, _Indices.Parameters.AtInat_idx, "", WhereParameter.Operand.Equal, False, Nothing, "Indices")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_idx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_Indices.ColumnNames.Anexos_idx) Then
                        where = Me._clause.JoinConditions(_Indices.ColumnNames.Anexos_idx)
                    Else
                        where = New JoinCondition(_Indices.ColumnNames.Anexos_idx, _Indices.Parameters.Anexos_idx, "", WhereParameter.Operand.Equal, False, Nothing, "Indices")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_idx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_Indices.ColumnNames.DataCad_idx) Then
                        where = Me._clause.JoinConditions(_Indices.ColumnNames.DataCad_idx)
                    Else
                        where = New JoinCondition(_Indices.ColumnNames.DataCad_idx, _Indices.Parameters.DataCad_idx, "", WhereParameter.Operand.Equal, False, Nothing, "Indices")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_idx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_Indices.ColumnNames.UsrCad_idx) Then
                        where = Me._clause.JoinConditions(_Indices.ColumnNames.UsrCad_idx)
                    Else
                        where = New JoinCondition(_Indices.ColumnNames.UsrCad_idx, _Indices.Parameters.UsrCad_idx, "", WhereParameter.Operand.Equal, False, Nothing, "Indices")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeParaWebService_idx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_Indices.ColumnNames.DeParaWebService_idx) Then
                        where = Me._clause.JoinConditions(_Indices.ColumnNames.DeParaWebService_idx)
                    Else
                        where = New JoinCondition(_Indices.ColumnNames.DeParaWebService_idx, _Indices.Parameters.DeParaWebService_idx, "", WhereParameter.Operand.Equal, False, Nothing, "Indices")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasCarenciaFechamento_idx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_Indices.ColumnNames.DiasCarenciaFechamento_idx) Then
                        where = Me._clause.JoinConditions(_Indices.ColumnNames.DiasCarenciaFechamento_idx)
                    Else
                        where = New JoinCondition(_Indices.ColumnNames.DiasCarenciaFechamento_idx, _Indices.Parameters.DiasCarenciaFechamento_idx, "", WhereParameter.Operand.Equal, False, Nothing, "Indices")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtualizaAutomatico_idx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_Indices.ColumnNames.AtualizaAutomatico_idx) Then
                        where = Me._clause.JoinConditions(_Indices.ColumnNames.AtualizaAutomatico_idx)
                    Else
                        where = New JoinCondition(_Indices.ColumnNames.AtualizaAutomatico_idx, _Indices.Parameters.AtualizaAutomatico_idx, "", WhereParameter.Operand.Equal, False, Nothing, "Indices")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoIndice_idx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_Indices.ColumnNames.TipoIndice_idx) Then
                        where = Me._clause.JoinConditions(_Indices.ColumnNames.TipoIndice_idx)
                    Else
                        where = New JoinCondition(_Indices.ColumnNames.TipoIndice_idx, _Indices.Parameters.TipoIndice_idx, "", WhereParameter.Operand.Equal, False, Nothing, "Indices")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter shared with the JoinClause that created this tear-off.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Join list returned by the entity's Joins property; indexing it by alias wraps the stored
    ''' JoinParameter in a JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy : Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing when no join has that alias, so callers have to test the result before
        ''' using it; each hit builds a new wrapper, while the conditions added through it stay in
        ''' the shared JoinParameter.
        ''' </summary>
        Default Public ReadOnly Property GetJoinClause(ByVal JoinedAlias As String) As JoinClause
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
