' Maps the DocumentoParametro table onto a row-cursor entity built on SqlClientEntity. Typed
' properties read and write the current row's columns, and their s_ string twins treat an empty
' string as a database null. Three command builders produce INSERT, UPDATE and DELETE commands for
' the base class. Nested classes hold column-name constants, parameter factories, and where,
' aggregate and join builders that register conditions on the base Query object. The Info-based
' methods at the end check a DocumentoParametroInfo, then pass it to the base class or copy it
' into the loaded rows, with the six key columns driving lookup and deletion.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data.SqlClient
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Encapsula a tabela 'DocumentoParametro'
''' </summary>	
Public MustInherit Class _DocumentoParametro
    Inherits SqlClientEntity

    ''' <summary>
    ''' One UAUADODB.Field slot per column. Each typed accessor below hands its slot to GetField
    ''' together with the column's name. No shown code assigns these slots directly, so whatever
    ''' fills them happens inside GetField or the base class.
    ''' </summary>
    Private fields As _DocumentoParametro.MyFields = New _DocumentoParametro.MyFields()

#Region "Where Clause"
    ''' <summary>
    ''' Stays Nothing until Where is first read, then is kept for the entity's lifetime. Every
    ''' condition built through Where therefore lands in the same WhereClause and shares its
    ''' per-column cache until WhereClauseReset runs.
    ''' </summary>
    Private _whereClause As _DocumentoParametro.WhereClause = Nothing

    Public ReadOnly Property Where() As _DocumentoParametro.WhereClause
        Get
            ' The lazy check means an entity that is never filtered never allocates a WhereClause.
            ' The clause receives Me so its builders can reach this entity's Query and
            ' QuerySource.
            If _whereClause Is Nothing Then
                _whereClause = New _DocumentoParametro.WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like _whereClause: it is built on the first read of Aggregate, bound to this entity,
    ''' and reused afterwards. All aggregate parameters added through it share one cache until
    ''' AggregateClauseReset.
    ''' </summary>
    Private _aggregateClause As _DocumentoParametro.AggregateClause = Nothing

    Public ReadOnly Property Aggregate() As _DocumentoParametro.AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _DocumentoParametro.AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Stays Nothing until the Joins property first runs. At that point the proxy is created and
    ''' handed to Query.SetJoins once, so later reads return the list the Query already holds.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' QuerySource is the table name that every SQL builder here reads: LoadAll,
        ' LoadByPrimaryKey, the insert and delete command texts, and each where condition
        ' registered through WhereClause. Changing it here retargets all of them at once.
        Me.QuerySource = "DocumentoParametro"
    End Sub

    ''' <summary>
    ''' Overloads lets this parameterless override sit beside AddNew(DocumentoParametroInfo) further
    ''' down. The Info overload calls MyBase.AddNew directly, so it does not pass through this
    ''' override.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        ' parms stays Nothing because the query has no placeholders. The text is the table name
        ' appended after SELECT * FROM, which gives SELECT * FROM DocumentoParametro for the
        ' default QuerySource. The Boolean returned is whatever LoadFromSql reports.
        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms)

    End Function

    ''' <summary>
    ''' The six key values arrive in alphabetical order of column name, the order
    ''' GetPrimaryKeyFields also uses. They are added to parms in a different order: NumEtc,
    ''' Parametro, NumCons, NumEcg, IntExtCons, IntExtEstrut. GetDeleteCommand uses that same second
    ''' order. When a key column changes, keep each list in step with its twin.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal IntExtCons_dpr As Byte, ByVal IntExtEstrut_dpr As Byte, ByVal NumCons_dpr As Int32, ByVal NumEcg_dpr As Int32, ByVal NumEtc_dpr As Int32, ByVal Parametro_dpr As String) As Boolean

        ' ListDictionary keeps insertion order, so anything that walks parms sees the entries in
        ' the order of the Add calls below. Each key is the object returned by a Parameters
        ' property, and each value is the matching argument.
        Dim parms As ListDictionary = New ListDictionary()
        Dim CriarWhere As String = ""

        parms.Add(Parameters.NumEtc_dpr, NumEtc_dpr)
        parms.Add(Parameters.Parametro_dpr, Parametro_dpr)
        parms.Add(Parameters.NumCons_dpr, NumCons_dpr)
        parms.Add(Parameters.NumEcg_dpr, NumEcg_dpr)
        parms.Add(Parameters.IntExtCons_dpr, IntExtCons_dpr)
        parms.Add(Parameters.IntExtEstrut_dpr, IntExtEstrut_dpr)
        ' The text returned by CriaDeclaracaoParametros begins the batch, so whatever it emits for
        ' these six parameters comes before the SELECT.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' CriarWhere is still empty here, so the text now ends in "WHERE ". The key predicate is
        ' appended only at the Return, after GetWherePrimaryKey fills CriarWhere. Moving that
        ' assignment above this line would put the predicate into the text twice.
        sql = sql + "SELECT * FROM [" & Me.QuerySource & "] WHERE " + CriarWhere

        CriarWhere = Me.GetWherePrimaryKey()

        ' For the default table, the final text is the declaration block, then SELECT * FROM
        ' [DocumentoParametro] WHERE, then the predicate built over the six key columns. It runs
        ' with parms as its parameter list.
        Return MyBase.LoadFromSql(sql + CriarWhere, parms)

    End Function

    Private pv As _DocumentoParametro.DocumentoParametroColumnNames = Nothing

    ''' <summary>
    ''' ColumnNames is marked ComVisible(False) and holds only constants, so COM callers get this
    ''' ComClass wrapper, which exposes the same strings as properties. The wrapper is created on
    ''' the first call and then reused for this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As _DocumentoParametro.DocumentoParametroColumnNames
        If pv Is Nothing Then
            pv = New _DocumentoParametro.DocumentoParametroColumnNames()
        End If
        Return pv
    End Function

    ''' <summary>
    ''' Typed accessors like this one pair the column's Field slot with its ColumnNames constant and
    ''' leave the conversion to GetInteger or SetInteger. The Int32, String, Byte and Boolean
    ''' properties below follow the same pattern with the matching Get/Set helper. They act only on
    ''' the current row, so position the cursor first, through Item or FindByPrimaryKey, whose EOF
    ''' result AddNew checks.
    ''' </summary>
    Public Overridable Property [NumEtc_dpr]() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumEtc_dpr, ColumnNames.NumEtc_dpr))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumEtc_dpr, ColumnNames.NumEtc_dpr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Parametro_dpr is the only String column in the key. LoadByPrimaryKey and GetDeleteCommand
    ''' bind it through the VarChar parameter declared with size 130.
    ''' </summary>
    Public Overridable Property [Parametro_dpr]() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Parametro_dpr, ColumnNames.Parametro_dpr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Parametro_dpr, ColumnNames.Parametro_dpr), Value)
        End Set
    End Property

    Public Overridable Property [NumCons_dpr]() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCons_dpr, ColumnNames.NumCons_dpr))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCons_dpr, ColumnNames.NumCons_dpr), Value)
        End Set
    End Property

    Public Overridable Property [NumEcg_dpr]() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumEcg_dpr, ColumnNames.NumEcg_dpr))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumEcg_dpr, ColumnNames.NumEcg_dpr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Tipo_dpr is the first of the Byte columns. GetByte and SetByte match the TinyInt type its
    ''' parameter is declared with, as they do for IntExtCons_dpr, IntExtEstrut_dpr and
    ''' ConsParam_dpr.
    ''' </summary>
    Public Overridable Property [Tipo_dpr]() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_dpr, ColumnNames.Tipo_dpr))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_dpr, ColumnNames.Tipo_dpr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Descr_dpr, ValorDef_dpr and Parametro_dpr are the three fields that ValidaDadosNotNull
    ''' requires to be non-Nothing on an Info object before AddNew, Insert or Alter go on.
    ''' </summary>
    Public Overridable Property [Descr_dpr]() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_dpr, ColumnNames.Descr_dpr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descr_dpr, ColumnNames.Descr_dpr), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValorDef_dpr is declared as NText in Parameters, unlike the VarChar text columns. It is
    ''' still read and written through the same GetString/SetString pair.
    ''' </summary>
    Public Overridable Property [ValorDef_dpr]() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ValorDef_dpr, ColumnNames.ValorDef_dpr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ValorDef_dpr, ColumnNames.ValorDef_dpr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Origem_dpr is an Int32 column outside the key. AddNew and GetInfoData copy it, but the
    ''' key-only Delete overload never sets it.
    ''' </summary>
    Public Overridable Property [Origem_dpr]() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Origem_dpr, ColumnNames.Origem_dpr))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Origem_dpr, ColumnNames.Origem_dpr), Value)
        End Set
    End Property

    ''' <summary>
    ''' IntExtCons_dpr and IntExtEstrut_dpr are the two Byte columns in the primary key. The other
    ''' Byte columns, Tipo_dpr and ConsParam_dpr, are not part of it.
    ''' </summary>
    Public Overridable Property [IntExtCons_dpr]() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.IntExtCons_dpr, ColumnNames.IntExtCons_dpr))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.IntExtCons_dpr, ColumnNames.IntExtCons_dpr), Value)
        End Set
    End Property

    Public Overridable Property [IntExtEstrut_dpr]() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.IntExtEstrut_dpr, ColumnNames.IntExtEstrut_dpr))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.IntExtEstrut_dpr, ColumnNames.IntExtEstrut_dpr), Value)
        End Set
    End Property

    Public Overridable Property [ConsParam_dpr]() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.ConsParam_dpr, ColumnNames.ConsParam_dpr))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.ConsParam_dpr, ColumnNames.ConsParam_dpr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Restrito_dpr and MultiSelecao_dpr are the Boolean columns. They go through
    ''' GetBoolean/SetBoolean here and are declared as Bit parameters.
    ''' </summary>
    Public Overridable Property [Restrito_dpr]() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Restrito_dpr, ColumnNames.Restrito_dpr))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.Restrito_dpr, ColumnNames.Restrito_dpr), Value)
        End Set
    End Property

    Public Overridable Property [MultiSelecao_dpr]() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.MultiSelecao_dpr, ColumnNames.MultiSelecao_dpr))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.MultiSelecao_dpr, ColumnNames.MultiSelecao_dpr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Each s_ twin treats String.Empty as a database null in both directions. A null column reads
    ''' as an empty string, and assigning an empty string calls SetColumnNull instead of converting.
    ''' Any other text is converted by SetIntegerAsString and then assigned through NumEtc_dpr, so
    ''' it follows the same path as a direct assignment.
    ''' </summary>
    Public Overridable Property [s_NumEtc_dpr]() As String
        Get
            ' The null test comes first, so GetIntegerAsString is reached only for a column that
            ' holds a value.
            If Me.IsColumnNull(ColumnNames.NumEtc_dpr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumEtc_dpr, ColumnNames.NumEtc_dpr))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, string = treats Nothing as equal to an empty string, so assigning
            ' Nothing also nulls the column. A string of spaces is not equal to String.Empty and
            ' goes to the conversion instead.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumEtc_dpr)
            Else
                Me.NumEtc_dpr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a text column, the empty-string rule means that assigning "" here nulls the column
    ''' rather than storing an empty value. To write an actual empty string, assign Parametro_dpr
    ''' directly.
    ''' </summary>
    Public Overridable Property [s_Parametro_dpr]() As String
        Get
            If Me.IsColumnNull(ColumnNames.Parametro_dpr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Parametro_dpr, ColumnNames.Parametro_dpr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Parametro_dpr)
            Else
                Me.Parametro_dpr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_NumCons_dpr]() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCons_dpr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCons_dpr, ColumnNames.NumCons_dpr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCons_dpr)
            Else
                Me.NumCons_dpr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_NumEcg_dpr]() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumEcg_dpr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumEcg_dpr, ColumnNames.NumEcg_dpr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumEcg_dpr)
            Else
                Me.NumEcg_dpr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte twins convert through GetByteAsString and SetByteAsString. The converted result is then
    ''' written by the typed Tipo_dpr setter, so it takes the same SetByte path as a direct
    ''' assignment.
    ''' </summary>
    Public Overridable Property [s_Tipo_dpr]() As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_dpr) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_dpr, ColumnNames.Tipo_dpr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Tipo_dpr)
            Else
                Me.Tipo_dpr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_Descr_dpr]() As String
        Get
            If Me.IsColumnNull(ColumnNames.Descr_dpr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_dpr, ColumnNames.Descr_dpr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Descr_dpr)
            Else
                Me.Descr_dpr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_ValorDef_dpr]() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorDef_dpr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ValorDef_dpr, ColumnNames.ValorDef_dpr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ValorDef_dpr)
            Else
                Me.ValorDef_dpr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_Origem_dpr]() As String
        Get
            If Me.IsColumnNull(ColumnNames.Origem_dpr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Origem_dpr, ColumnNames.Origem_dpr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Origem_dpr)
            Else
                Me.Origem_dpr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_IntExtCons_dpr]() As String
        Get
            If Me.IsColumnNull(ColumnNames.IntExtCons_dpr) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IntExtCons_dpr, ColumnNames.IntExtCons_dpr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.IntExtCons_dpr)
            Else
                Me.IntExtCons_dpr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_IntExtEstrut_dpr]() As String
        Get
            If Me.IsColumnNull(ColumnNames.IntExtEstrut_dpr) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IntExtEstrut_dpr, ColumnNames.IntExtEstrut_dpr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.IntExtEstrut_dpr)
            Else
                Me.IntExtEstrut_dpr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_ConsParam_dpr]() As String
        Get
            If Me.IsColumnNull(ColumnNames.ConsParam_dpr) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.ConsParam_dpr, ColumnNames.ConsParam_dpr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ConsParam_dpr)
            Else
                Me.ConsParam_dpr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean twins convert through GetBooleanAsString and SetBooleanAsString, so the text
    ''' accepted and produced is decided there. This class fixes only the rule that an empty string
    ''' means null.
    ''' </summary>
    Public Overridable Property [s_Restrito_dpr]() As String
        Get
            If Me.IsColumnNull(ColumnNames.Restrito_dpr) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Restrito_dpr, ColumnNames.Restrito_dpr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Restrito_dpr)
            Else
                Me.Restrito_dpr = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_MultiSelecao_dpr]() As String
        Get
            If Me.IsColumnNull(ColumnNames.MultiSelecao_dpr) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.MultiSelecao_dpr, ColumnNames.MultiSelecao_dpr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.MultiSelecao_dpr)
            Else
                Me.MultiSelecao_dpr = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Builds a positional INSERT covering all 13 columns. The column list is derived from the
    ''' parameter names themselves, so columns and "?" placeholders always line up with the order
    ''' CreateParameters uses. For the default table the text is INSERT INTO [DocumentoParametro]
    ''' ([NumEtc_dpr],[Parametro_dpr],…,[MultiSelecao_dpr]) VALUES (?,?,…,?), with 13 placeholders.
    ''' Only parameter definitions are attached here; no value is set in this method.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim strColumns As StringBuilder = New StringBuilder
        Dim strValues As StringBuilder = New StringBuilder

        ' adCmdText tells ADO that CommandText is literal SQL rather than a table or
        ' stored-procedure name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Replace strips the "@" that each parameter name carries, so "@NumEtc_dpr" becomes
            ' the column [NumEtc_dpr]. A trailing comma is appended on every pass and cut off
            ' below.
            strColumns.Append("[" & p.Name.Replace("@", "") & "],")
            strValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the final comma from each builder. The builders are never
        ' empty here because CreateParameters appends 13 parameters; with none, Length - 1 would
        ' be -1 and ToString would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same 13 parameters in the same order as the insert command. The statement text
    ''' itself comes from GetSQLUpdate, which receives the parameter collection just built.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command


        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' The delete command carries only the six key parameters, appended in the same order that
    ''' LoadByPrimaryKey adds them to parms.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumEtc_dpr)
        cmd.Parameters.Append(Parameters.Parametro_dpr)
        cmd.Parameters.Append(Parameters.NumCons_dpr)
        cmd.Parameters.Append(Parameters.NumEcg_dpr)
        cmd.Parameters.Append(Parameters.IntExtCons_dpr)
        cmd.Parameters.Append(Parameters.IntExtEstrut_dpr)

        ' CommandText is first set to the declaration text for these six parameters, and the
        ' DELETE is then appended to it. The batch reads: declarations, then DELETE FROM
        ' [DocumentoParametro] WHERE followed by the key predicate from GetWherePrimaryKey.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText = cmd.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey

        Return cmd

    End Function

    ''' <summary>
    ''' Appends one parameter per column, in table order. GetInsertCommand and GetUpdateCommand both
    ''' call this, and the INSERT column list is derived from it. Reordering these lines therefore
    ''' reorders the INSERT columns and placeholders together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.NumEtc_dpr)
        cmd.Parameters.Append(Parameters.Parametro_dpr)
        cmd.Parameters.Append(Parameters.NumCons_dpr)
        cmd.Parameters.Append(Parameters.NumEcg_dpr)
        cmd.Parameters.Append(Parameters.Tipo_dpr)
        cmd.Parameters.Append(Parameters.Descr_dpr)
        cmd.Parameters.Append(Parameters.ValorDef_dpr)
        cmd.Parameters.Append(Parameters.Origem_dpr)
        cmd.Parameters.Append(Parameters.IntExtCons_dpr)
        cmd.Parameters.Append(Parameters.IntExtEstrut_dpr)
        cmd.Parameters.Append(Parameters.ConsParam_dpr)
        cmd.Parameters.Append(Parameters.Restrito_dpr)
        cmd.Parameters.Append(Parameters.MultiSelecao_dpr)

    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' Dim columns(5) declares an upper bound of 5, which in Visual Basic gives six slots,
        ' indexes 0 through 5, one per key column. The names are listed alphabetically, matching
        ' the argument order of LoadByPrimaryKey and of the key-based Delete.
        Dim columns(5) As String

        columns(0) = ColumnNames.IntExtCons_dpr
        columns(1) = ColumnNames.IntExtEstrut_dpr
        columns(2) = ColumnNames.NumCons_dpr
        columns(3) = ColumnNames.NumEcg_dpr
        columns(4) = ColumnNames.NumEtc_dpr
        columns(5) = ColumnNames.Parametro_dpr

        Return columns

    End Function

    ''' <summary>
    ''' Positions the cursor by counting from the first row, so each call costs up to Index
    ''' moves. An Index of zero or less lands on the first row. An Index at or past RowCount
    ''' makes RowCount - 1 moves from the first row. With 3 rows, Item(1) rewinds and moves
    ''' once to the second row, and Item(7) rewinds and moves twice.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' Testing against RowCount first sends every out-of-range Index to the last row. With an
        ' empty recordset, any Index of 0 or more takes this branch, and 0 To -2 runs no
        ' iterations, so the call only rewinds. A negative Index reaches the Rewind-only branch
        ' below, with the same result.
        If Index >= MyBase.RowCount() Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For j As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If

    End Sub

#Region "ColumnNames"

    ''' <summary>
    ''' Constants holding the exact column names. The typed accessors, the where, aggregate and join
    ''' builders, and GetPrimaryKeyFields all take names from here. The INSERT column list is
    ''' instead derived from the "@" names in Parameters, so a renamed column has to change in both
    ''' places.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const [NumEtc_dpr] As String = "NumEtc_dpr"
        Public Const [Parametro_dpr] As String = "Parametro_dpr"
        Public Const [NumCons_dpr] As String = "NumCons_dpr"
        Public Const [NumEcg_dpr] As String = "NumEcg_dpr"
        Public Const [Tipo_dpr] As String = "Tipo_dpr"
        Public Const [Descr_dpr] As String = "Descr_dpr"
        Public Const [ValorDef_dpr] As String = "ValorDef_dpr"
        Public Const [Origem_dpr] As String = "Origem_dpr"
        Public Const [IntExtCons_dpr] As String = "IntExtCons_dpr"
        Public Const [IntExtEstrut_dpr] As String = "IntExtEstrut_dpr"
        Public Const [ConsParam_dpr] As String = "ConsParam_dpr"
        Public Const [Restrito_dpr] As String = "Restrito_dpr"
        Public Const [MultiSelecao_dpr] As String = "MultiSelecao_dpr"

    End Class

    ''' <summary>
    ''' ComClass exposes this class to COM, with read-only instance properties that return the
    ''' ColumnNames constants. COM callers thus get the same strings, through the instance that
    ''' ColumnNamesCOM caches per entity.
    ''' </summary>
    <ComClass()> Public Class DocumentoParametroColumnNames

        Public ReadOnly Property [NumEtc_dpr]() As String
            Get
                Return ColumnNames.NumEtc_dpr
            End Get
        End Property
        Public ReadOnly Property [Parametro_dpr]() As String
            Get
                Return ColumnNames.Parametro_dpr
            End Get
        End Property
        Public ReadOnly Property [NumCons_dpr]() As String
            Get
                Return ColumnNames.NumCons_dpr
            End Get
        End Property
        Public ReadOnly Property [NumEcg_dpr]() As String
            Get
                Return ColumnNames.NumEcg_dpr
            End Get
        End Property
        Public ReadOnly Property [Tipo_dpr]() As String
            Get
                Return ColumnNames.Tipo_dpr
            End Get
        End Property
        Public ReadOnly Property [Descr_dpr]() As String
            Get
                Return ColumnNames.Descr_dpr
            End Get
        End Property
        Public ReadOnly Property [ValorDef_dpr]() As String
            Get
                Return ColumnNames.ValorDef_dpr
            End Get
        End Property
        Public ReadOnly Property [Origem_dpr]() As String
            Get
                Return ColumnNames.Origem_dpr
            End Get
        End Property
        Public ReadOnly Property [IntExtCons_dpr]() As String
            Get
                Return ColumnNames.IntExtCons_dpr
            End Get
        End Property
        Public ReadOnly Property [IntExtEstrut_dpr]() As String
            Get
                Return ColumnNames.IntExtEstrut_dpr
            End Get
        End Property
        Public ReadOnly Property [ConsParam_dpr]() As String
            Get
                Return ColumnNames.ConsParam_dpr
            End Get
        End Property
        Public ReadOnly Property [Restrito_dpr]() As String
            Get
                Return ColumnNames.Restrito_dpr
            End Get
        End Property
        Public ReadOnly Property [MultiSelecao_dpr]() As String
            Get
                Return ColumnNames.MultiSelecao_dpr
            End Get
        End Property

    End Class

#End Region

#Region "MyFields"

    ''' <summary>
    ''' Private holder with one Field-typed property per column. In the shown code it is used only
    ''' to supply the first argument of GetField in the typed accessors.
    ''' </summary>
    Private Class MyFields

        Private _NumEtc_dpr As UAUADODB.Field
        Private _Parametro_dpr As UAUADODB.Field
        Private _NumCons_dpr As UAUADODB.Field
        Private _NumEcg_dpr As UAUADODB.Field
        Private _Tipo_dpr As UAUADODB.Field
        Private _Descr_dpr As UAUADODB.Field
        Private _ValorDef_dpr As UAUADODB.Field
        Private _Origem_dpr As UAUADODB.Field
        Private _IntExtCons_dpr As UAUADODB.Field
        Private _IntExtEstrut_dpr As UAUADODB.Field
        Private _ConsParam_dpr As UAUADODB.Field
        Private _Restrito_dpr As UAUADODB.Field
        Private _MultiSelecao_dpr As UAUADODB.Field

        Public Property [NumEtc_dpr]() As UAUADODB.Field
            Get
                Return _NumEtc_dpr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumEtc_dpr = Value
            End Set
        End Property

        Public Property [Parametro_dpr]() As UAUADODB.Field
            Get
                Return _Parametro_dpr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Parametro_dpr = Value
            End Set
        End Property

        Public Property [NumCons_dpr]() As UAUADODB.Field
            Get
                Return _NumCons_dpr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCons_dpr = Value
            End Set
        End Property

        Public Property [NumEcg_dpr]() As UAUADODB.Field
            Get
                Return _NumEcg_dpr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumEcg_dpr = Value
            End Set
        End Property

        Public Property [Tipo_dpr]() As UAUADODB.Field
            Get
                Return _Tipo_dpr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Tipo_dpr = Value
            End Set
        End Property

        Public Property [Descr_dpr]() As UAUADODB.Field
            Get
                Return _Descr_dpr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Descr_dpr = Value
            End Set
        End Property

        Public Property [ValorDef_dpr]() As UAUADODB.Field
            Get
                Return _ValorDef_dpr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorDef_dpr = Value
            End Set
        End Property

        Public Property [Origem_dpr]() As UAUADODB.Field
            Get
                Return _Origem_dpr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Origem_dpr = Value
            End Set
        End Property

        Public Property [IntExtCons_dpr]() As UAUADODB.Field
            Get
                Return _IntExtCons_dpr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IntExtCons_dpr = Value
            End Set
        End Property

        Public Property [IntExtEstrut_dpr]() As UAUADODB.Field
            Get
                Return _IntExtEstrut_dpr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IntExtEstrut_dpr = Value
            End Set
        End Property

        Public Property [ConsParam_dpr]() As UAUADODB.Field
            Get
                Return _ConsParam_dpr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ConsParam_dpr = Value
            End Set
        End Property

        Public Property [Restrito_dpr]() As UAUADODB.Field
            Get
                Return _Restrito_dpr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Restrito_dpr = Value
            End Set
        End Property

        Public Property [MultiSelecao_dpr]() As UAUADODB.Field
            Get
                Return _MultiSelecao_dpr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _MultiSelecao_dpr = Value
            End Set
        End Property

    End Class

#End Region

#Region "Parameters"

    ''' <summary>
    ''' Factories for the ADO parameter objects, one per column, each giving the "@" name, the
    ''' SqlDbType and a size argument. Each property read calls CriaADODBAParameter again rather
    ''' than returning a stored object, so two reads of the same property make two separate calls.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property [NumEtc_dpr]() As UAUADODB.Parameter
            Get
                ' Fixed-width types such as Int, TinyInt and Bit pass 0 as the size. The VarChar
                ' columns pass their lengths: 130 for Parametro_dpr and 250 for Descr_dpr.
                Return UAUADODBUtil.CriaADODBAParameter("@NumEtc_dpr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [Parametro_dpr]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Parametro_dpr", SqlDbType.VarChar, 130)
            End Get
        End Property

        Public Shared ReadOnly Property [NumCons_dpr]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCons_dpr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [NumEcg_dpr]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEcg_dpr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [Tipo_dpr]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_dpr", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [Descr_dpr]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_dpr", SqlDbType.VarChar, 250)
            End Get
        End Property

        Public Shared ReadOnly Property [ValorDef_dpr]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDef_dpr", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property [Origem_dpr]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_dpr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [IntExtCons_dpr]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IntExtCons_dpr", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [IntExtEstrut_dpr]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IntExtEstrut_dpr", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [ConsParam_dpr]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ConsParam_dpr", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [Restrito_dpr]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Restrito_dpr", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [MultiSelecao_dpr]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MultiSelecao_dpr", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class

#End Region

#Region "WhereClause"

    ''' <summary>
    ''' A builder bound to one entity. Each column property returns a WhereParameter that tests the
    ''' column for equality and has already been added to the entity's Query under QuerySource. The
    ''' object is returned so the caller can work with it.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause. Each read of a TearOff column property builds and
        ''' registers a new WhereParameter, unlike the cached properties further down. Reading
        ''' TearOff.NumEtc_dpr twice therefore adds two conditions on NumEtc_dpr to the Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Reaches the entity through the clause's private _entity field, which a nested class may
        ''' read in Visual Basic. All 13 properties build with Operand.Equal and register with
        ''' AddWhereParemeter before returning.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property [NumEtc_dpr]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEtc_dpr, Parameters.NumEtc_dpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Parametro_dpr]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Parametro_dpr, Parameters.Parametro_dpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [NumCons_dpr]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCons_dpr, Parameters.NumCons_dpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [NumEcg_dpr]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEcg_dpr, Parameters.NumEcg_dpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Tipo_dpr]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_dpr, Parameters.Tipo_dpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Descr_dpr]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_dpr, Parameters.Descr_dpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [ValorDef_dpr]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDef_dpr, Parameters.ValorDef_dpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Origem_dpr]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_dpr, Parameters.Origem_dpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [IntExtCons_dpr]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtCons_dpr, Parameters.IntExtCons_dpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [IntExtEstrut_dpr]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtEstrut_dpr, Parameters.IntExtEstrut_dpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [ConsParam_dpr]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ConsParam_dpr, Parameters.ConsParam_dpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Restrito_dpr]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Restrito_dpr, Parameters.Restrito_dpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [MultiSelecao_dpr]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MultiSelecao_dpr, Parameters.MultiSelecao_dpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The first read caches the WhereParameter obtained from TearOff, which registers it once.
        ''' Later reads return the same object without adding another condition. Reading NumEtc_dpr
        ''' three times therefore yields one condition, until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property [NumEtc_dpr]() As WhereParameter 
            Get
                If _NumEtc_dpr_W Is Nothing Then
                    _NumEtc_dpr_W = TearOff.NumEtc_dpr
                End If
                Return _NumEtc_dpr_W
            End Get
        End Property

        Public ReadOnly Property [Parametro_dpr]() As WhereParameter 
            Get
                If _Parametro_dpr_W Is Nothing Then
                    _Parametro_dpr_W = TearOff.Parametro_dpr
                End If
                Return _Parametro_dpr_W
            End Get
        End Property

        Public ReadOnly Property [NumCons_dpr]() As WhereParameter 
            Get
                If _NumCons_dpr_W Is Nothing Then
                    _NumCons_dpr_W = TearOff.NumCons_dpr
                End If
                Return _NumCons_dpr_W
            End Get
        End Property

        Public ReadOnly Property [NumEcg_dpr]() As WhereParameter 
            Get
                If _NumEcg_dpr_W Is Nothing Then
                    _NumEcg_dpr_W = TearOff.NumEcg_dpr
                End If
                Return _NumEcg_dpr_W
            End Get
        End Property

        Public ReadOnly Property [Tipo_dpr]() As WhereParameter 
            Get
                If _Tipo_dpr_W Is Nothing Then
                    _Tipo_dpr_W = TearOff.Tipo_dpr
                End If
                Return _Tipo_dpr_W
            End Get
        End Property

        Public ReadOnly Property [Descr_dpr]() As WhereParameter 
            Get
                If _Descr_dpr_W Is Nothing Then
                    _Descr_dpr_W = TearOff.Descr_dpr
                End If
                Return _Descr_dpr_W
            End Get
        End Property

        Public ReadOnly Property [ValorDef_dpr]() As WhereParameter 
            Get
                If _ValorDef_dpr_W Is Nothing Then
                    _ValorDef_dpr_W = TearOff.ValorDef_dpr
                End If
                Return _ValorDef_dpr_W
            End Get
        End Property

        Public ReadOnly Property [Origem_dpr]() As WhereParameter 
            Get
                If _Origem_dpr_W Is Nothing Then
                    _Origem_dpr_W = TearOff.Origem_dpr
                End If
                Return _Origem_dpr_W
            End Get
        End Property

        Public ReadOnly Property [IntExtCons_dpr]() As WhereParameter 
            Get
                If _IntExtCons_dpr_W Is Nothing Then
                    _IntExtCons_dpr_W = TearOff.IntExtCons_dpr
                End If
                Return _IntExtCons_dpr_W
            End Get
        End Property

        Public ReadOnly Property [IntExtEstrut_dpr]() As WhereParameter 
            Get
                If _IntExtEstrut_dpr_W Is Nothing Then
                    _IntExtEstrut_dpr_W = TearOff.IntExtEstrut_dpr
                End If
                Return _IntExtEstrut_dpr_W
            End Get
        End Property

        Public ReadOnly Property [ConsParam_dpr]() As WhereParameter 
            Get
                If _ConsParam_dpr_W Is Nothing Then
                    _ConsParam_dpr_W = TearOff.ConsParam_dpr
                End If
                Return _ConsParam_dpr_W
            End Get
        End Property

        Public ReadOnly Property [Restrito_dpr]() As WhereParameter 
            Get
                If _Restrito_dpr_W Is Nothing Then
                    _Restrito_dpr_W = TearOff.Restrito_dpr
                End If
                Return _Restrito_dpr_W
            End Get
        End Property

        Public ReadOnly Property [MultiSelecao_dpr]() As WhereParameter 
            Get
                If _MultiSelecao_dpr_W Is Nothing Then
                    _MultiSelecao_dpr_W = TearOff.MultiSelecao_dpr
                End If
                Return _MultiSelecao_dpr_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches for the properties above. Nothing means that no condition on that
        ''' column has been registered through them since the clause was created or last reset.
        ''' </summary>
        Private _NumEtc_dpr_W As WhereParameter = Nothing
        Private _Parametro_dpr_W As WhereParameter = Nothing
        Private _NumCons_dpr_W As WhereParameter = Nothing
        Private _NumEcg_dpr_W As WhereParameter = Nothing
        Private _Tipo_dpr_W As WhereParameter = Nothing
        Private _Descr_dpr_W As WhereParameter = Nothing
        Private _ValorDef_dpr_W As WhereParameter = Nothing
        Private _Origem_dpr_W As WhereParameter = Nothing
        Private _IntExtCons_dpr_W As WhereParameter = Nothing
        Private _IntExtEstrut_dpr_W As WhereParameter = Nothing
        Private _ConsParam_dpr_W As WhereParameter = Nothing
        Private _Restrito_dpr_W As WhereParameter = Nothing
        Private _MultiSelecao_dpr_W As WhereParameter = Nothing


        ''' <summary>
        ''' Clears every cache and flushes the Query's where parameters in one step. Clearing only
        ''' the caches would leave the old conditions in the Query while new reads add more.
        ''' Flushing only the Query would leave these properties returning objects the Query no
        ''' longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumEtc_dpr_W = Nothing
            _Parametro_dpr_W = Nothing
            _NumCons_dpr_W = Nothing
            _NumEcg_dpr_W = Nothing
            _Tipo_dpr_W = Nothing
            _Descr_dpr_W = Nothing
            _ValorDef_dpr_W = Nothing
            _Origem_dpr_W = Nothing
            _IntExtCons_dpr_W = Nothing
            _IntExtEstrut_dpr_W = Nothing
            _ConsParam_dpr_W = Nothing
            _Restrito_dpr_W = Nothing
            _MultiSelecao_dpr_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Uses the same caching scheme as WhereClause. Each property builds an AggregateParameter from
    ''' the column name and its parameter factory, then adds it with AddAggregateParameter. Unlike
    ''' the where path, that call is not given QuerySource.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property [NumEtc_dpr]() As AggregateParameter
                Get
                    ' Each read of a TearOff aggregate property adds another AggregateParameter to
                    ' the Query. The cached properties on AggregateClause are what limit this to
                    ' one per column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEtc_dpr, Parameters.NumEtc_dpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Parametro_dpr]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Parametro_dpr, Parameters.Parametro_dpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [NumCons_dpr]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCons_dpr, Parameters.NumCons_dpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [NumEcg_dpr]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEcg_dpr, Parameters.NumEcg_dpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Tipo_dpr]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_dpr, Parameters.Tipo_dpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Descr_dpr]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_dpr, Parameters.Descr_dpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [ValorDef_dpr]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorDef_dpr, Parameters.ValorDef_dpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Origem_dpr]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_dpr, Parameters.Origem_dpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [IntExtCons_dpr]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtCons_dpr, Parameters.IntExtCons_dpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [IntExtEstrut_dpr]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtEstrut_dpr, Parameters.IntExtEstrut_dpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [ConsParam_dpr]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ConsParam_dpr, Parameters.ConsParam_dpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Restrito_dpr]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Restrito_dpr, Parameters.Restrito_dpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [MultiSelecao_dpr]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MultiSelecao_dpr, Parameters.MultiSelecao_dpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' The cache registers each column's aggregate once per clause. Repeated reads of
        ''' Aggregate.NumEtc_dpr refer to a single aggregate entry until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property [NumEtc_dpr]() As AggregateParameter
            Get
                If _NumEtc_dpr_W Is Nothing Then
                    _NumEtc_dpr_W = TearOff.NumEtc_dpr
                End If
                Return _NumEtc_dpr_W
            End Get
        End Property

        Public ReadOnly Property [Parametro_dpr]() As AggregateParameter
            Get
                If _Parametro_dpr_W Is Nothing Then
                    _Parametro_dpr_W = TearOff.Parametro_dpr
                End If
                Return _Parametro_dpr_W
            End Get
        End Property

        Public ReadOnly Property [NumCons_dpr]() As AggregateParameter
            Get
                If _NumCons_dpr_W Is Nothing Then
                    _NumCons_dpr_W = TearOff.NumCons_dpr
                End If
                Return _NumCons_dpr_W
            End Get
        End Property

        Public ReadOnly Property [NumEcg_dpr]() As AggregateParameter
            Get
                If _NumEcg_dpr_W Is Nothing Then
                    _NumEcg_dpr_W = TearOff.NumEcg_dpr
                End If
                Return _NumEcg_dpr_W
            End Get
        End Property

        Public ReadOnly Property [Tipo_dpr]() As AggregateParameter
            Get
                If _Tipo_dpr_W Is Nothing Then
                    _Tipo_dpr_W = TearOff.Tipo_dpr
                End If
                Return _Tipo_dpr_W
            End Get
        End Property

        Public ReadOnly Property [Descr_dpr]() As AggregateParameter
            Get
                If _Descr_dpr_W Is Nothing Then
                    _Descr_dpr_W = TearOff.Descr_dpr
                End If
                Return _Descr_dpr_W
            End Get
        End Property

        Public ReadOnly Property [ValorDef_dpr]() As AggregateParameter
            Get
                If _ValorDef_dpr_W Is Nothing Then
                    _ValorDef_dpr_W = TearOff.ValorDef_dpr
                End If
                Return _ValorDef_dpr_W
            End Get
        End Property

        Public ReadOnly Property [Origem_dpr]() As AggregateParameter
            Get
                If _Origem_dpr_W Is Nothing Then
                    _Origem_dpr_W = TearOff.Origem_dpr
                End If
                Return _Origem_dpr_W
            End Get
        End Property

        Public ReadOnly Property [IntExtCons_dpr]() As AggregateParameter
            Get
                If _IntExtCons_dpr_W Is Nothing Then
                    _IntExtCons_dpr_W = TearOff.IntExtCons_dpr
                End If
                Return _IntExtCons_dpr_W
            End Get
        End Property

        Public ReadOnly Property [IntExtEstrut_dpr]() As AggregateParameter
            Get
                If _IntExtEstrut_dpr_W Is Nothing Then
                    _IntExtEstrut_dpr_W = TearOff.IntExtEstrut_dpr
                End If
                Return _IntExtEstrut_dpr_W
            End Get
        End Property

        Public ReadOnly Property [ConsParam_dpr]() As AggregateParameter
            Get
                If _ConsParam_dpr_W Is Nothing Then
                    _ConsParam_dpr_W = TearOff.ConsParam_dpr
                End If
                Return _ConsParam_dpr_W
            End Get
        End Property

        Public ReadOnly Property [Restrito_dpr]() As AggregateParameter
            Get
                If _Restrito_dpr_W Is Nothing Then
                    _Restrito_dpr_W = TearOff.Restrito_dpr
                End If
                Return _Restrito_dpr_W
            End Get
        End Property

        Public ReadOnly Property [MultiSelecao_dpr]() As AggregateParameter
            Get
                If _MultiSelecao_dpr_W Is Nothing Then
                    _MultiSelecao_dpr_W = TearOff.MultiSelecao_dpr
                End If
                Return _MultiSelecao_dpr_W
            End Get
        End Property

        Private _NumEtc_dpr_W As AggregateParameter = Nothing
        Private _Parametro_dpr_W As AggregateParameter = Nothing
        Private _NumCons_dpr_W As AggregateParameter = Nothing
        Private _NumEcg_dpr_W As AggregateParameter = Nothing
        Private _Tipo_dpr_W As AggregateParameter = Nothing
        Private _Descr_dpr_W As AggregateParameter = Nothing
        Private _ValorDef_dpr_W As AggregateParameter = Nothing
        Private _Origem_dpr_W As AggregateParameter = Nothing
        Private _IntExtCons_dpr_W As AggregateParameter = Nothing
        Private _IntExtEstrut_dpr_W As AggregateParameter = Nothing
        Private _ConsParam_dpr_W As AggregateParameter = Nothing
        Private _Restrito_dpr_W As AggregateParameter = Nothing
        Private _MultiSelecao_dpr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and calls FlushAggregateParameters together, for the same reason as
        ''' WhereClauseReset. The caches and the Query's aggregate list must be emptied at the same
        ''' time to stay in step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumEtc_dpr_W = Nothing
            _Parametro_dpr_W = Nothing
            _NumCons_dpr_W = Nothing
            _NumEcg_dpr_W = Nothing
            _Tipo_dpr_W = Nothing
            _Descr_dpr_W = Nothing
            _ValorDef_dpr_W = Nothing
            _Origem_dpr_W = Nothing
            _IntExtCons_dpr_W = Nothing
            _IntExtEstrut_dpr_W = Nothing
            _ConsParam_dpr_W = Nothing
            _Restrito_dpr_W = Nothing
            _MultiSelecao_dpr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class
#End Region	

#Region "JoinClause"

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Conditions live in that JoinParameter's
    ''' JoinConditions dictionary, keyed by column text, and the _J fields below cache what this
    ''' wrapper has returned. AddResultColumn and ClearResultColumn pass straight through to the
    ''' JoinParameter.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter =  JParameter
        End Sub

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and the 13 caches together, so a later property read creates and
        ''' registers a fresh condition instead of returning one the dictionary no longer holds.
        ''' Being Protected, it can be called only from this class or a derived one.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumEtc_dpr_J = Nothing
            Me._Parametro_dpr_J = Nothing
            Me._NumCons_dpr_J = Nothing
            Me._NumEcg_dpr_J = Nothing
            Me._Tipo_dpr_J = Nothing
            Me._Descr_dpr_J = Nothing
            Me._ValorDef_dpr_J = Nothing
            Me._Origem_dpr_J = Nothing
            Me._IntExtCons_dpr_J = Nothing
            Me._IntExtEstrut_dpr_J = Nothing
            Me._ConsParam_dpr_J = Nothing
            Me._Restrito_dpr_J = Nothing
            Me._MultiSelecao_dpr_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim jc As JoinCondition
            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' An existing entry is returned as it stands, so Operand matters only on the call that
            ' creates the entry. Asking again for the same key with a different operand still
            ' returns the first condition unchanged.
            If (Me._joinparameter.JoinConditions.ContainsKey(ColumnName)) Then

                jc = CType(Me._joinparameter.JoinConditions(ColumnName), JoinCondition)

            Else

                ' New conditions here get an empty string, False and two Nothing values in the
                ' remaining arguments. The TearOff builders differ by passing the table name as
                ' their last argument.
                jc = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)

            End If

            Return jc

        End Function

        ''' <summary>
        ''' The TearOff is given the JoinParameter itself, not this JoinClause, so its conditions go
        ''' straight into the JoinConditions dictionary that every wrapper of that JoinParameter
        ''' sees.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property looks up the column name in JoinConditions first, and creates an Equal
        ''' condition tagged with DocumentoParametro only when the name is absent. Repeated reads
        ''' therefore return the same condition, even across different JoinClause wrappers of the
        ''' same JoinParameter.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property [NumEtc_dpr]() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    ' The lookup key is the bare column name, the same text AddJoinCondition looks
                    ' up when FromJoinClause is Nothing. TearOff.NumEtc_dpr and
                    ' AddJoinCondition(Nothing, Parameters.NumEtc_dpr) thus search for the same
                    ' key.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEtc_dpr) Then
                        jc = CType(Me._clause.JoinConditions(ColumnNames.NumEtc_dpr), JoinCondition)
                    Else
                        jc = New JoinCondition(ColumnNames.NumEtc_dpr, Parameters.NumEtc_dpr, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property [Parametro_dpr]() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Parametro_dpr) Then
                        jc = CType(Me._clause.JoinConditions(ColumnNames.Parametro_dpr), JoinCondition)
                    Else
                        jc = New JoinCondition(ColumnNames.Parametro_dpr, Parameters.Parametro_dpr, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property [NumCons_dpr]() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCons_dpr) Then
                        jc = CType(Me._clause.JoinConditions(ColumnNames.NumCons_dpr), JoinCondition)
                    Else
                        jc = New JoinCondition(ColumnNames.NumCons_dpr, Parameters.NumCons_dpr, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property [NumEcg_dpr]() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEcg_dpr) Then
                        jc = CType(Me._clause.JoinConditions(ColumnNames.NumEcg_dpr), JoinCondition)
                    Else
                        jc = New JoinCondition(ColumnNames.NumEcg_dpr, Parameters.NumEcg_dpr, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property [Tipo_dpr]() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_dpr) Then
                        jc = CType(Me._clause.JoinConditions(ColumnNames.Tipo_dpr), JoinCondition)
                    Else
                        jc = New JoinCondition(ColumnNames.Tipo_dpr, Parameters.Tipo_dpr, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property [Descr_dpr]() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_dpr) Then
                        jc = CType(Me._clause.JoinConditions(ColumnNames.Descr_dpr), JoinCondition)
                    Else
                        jc = New JoinCondition(ColumnNames.Descr_dpr, Parameters.Descr_dpr, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property [ValorDef_dpr]() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorDef_dpr) Then
                        jc = CType(Me._clause.JoinConditions(ColumnNames.ValorDef_dpr), JoinCondition)
                    Else
                        jc = New JoinCondition(ColumnNames.ValorDef_dpr, Parameters.ValorDef_dpr, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property [Origem_dpr]() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Origem_dpr) Then
                        jc = CType(Me._clause.JoinConditions(ColumnNames.Origem_dpr), JoinCondition)
                    Else
                        jc = New JoinCondition(ColumnNames.Origem_dpr, Parameters.Origem_dpr, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property [IntExtCons_dpr]() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.IntExtCons_dpr) Then
                        jc = CType(Me._clause.JoinConditions(ColumnNames.IntExtCons_dpr), JoinCondition)
                    Else
                        jc = New JoinCondition(ColumnNames.IntExtCons_dpr, Parameters.IntExtCons_dpr, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property [IntExtEstrut_dpr]() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.IntExtEstrut_dpr) Then
                        jc = CType(Me._clause.JoinConditions(ColumnNames.IntExtEstrut_dpr), JoinCondition)
                    Else
                        jc = New JoinCondition(ColumnNames.IntExtEstrut_dpr, Parameters.IntExtEstrut_dpr, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property [ConsParam_dpr]() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ConsParam_dpr) Then
                        jc = CType(Me._clause.JoinConditions(ColumnNames.ConsParam_dpr), JoinCondition)
                    Else
                        jc = New JoinCondition(ColumnNames.ConsParam_dpr, Parameters.ConsParam_dpr, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property [Restrito_dpr]() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Restrito_dpr) Then
                        jc = CType(Me._clause.JoinConditions(ColumnNames.Restrito_dpr), JoinCondition)
                    Else
                        jc = New JoinCondition(ColumnNames.Restrito_dpr, Parameters.Restrito_dpr, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property [MultiSelecao_dpr]() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.MultiSelecao_dpr) Then
                        jc = CType(Me._clause.JoinConditions(ColumnNames.MultiSelecao_dpr), JoinCondition)
                    Else
                        jc = New JoinCondition(ColumnNames.MultiSelecao_dpr, Parameters.MultiSelecao_dpr, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Caches the TearOff result per wrapper. Because the TearOff already reuses dictionary
        ''' entries, the cache saves the lookup but does not change which condition is returned.
        ''' </summary>
        Public ReadOnly Property [NumEtc_dpr]() As JoinCondition
            Get
                If _NumEtc_dpr_J Is Nothing Then
                    _NumEtc_dpr_J = TearOff.NumEtc_dpr
                End If
                Return _NumEtc_dpr_J
            End Get
        End Property

        Public ReadOnly Property [Parametro_dpr]() As JoinCondition
            Get
                If _Parametro_dpr_J Is Nothing Then
                    _Parametro_dpr_J = TearOff.Parametro_dpr
                End If
                Return _Parametro_dpr_J
            End Get
        End Property

        Public ReadOnly Property [NumCons_dpr]() As JoinCondition
            Get
                If _NumCons_dpr_J Is Nothing Then
                    _NumCons_dpr_J = TearOff.NumCons_dpr
                End If
                Return _NumCons_dpr_J
            End Get
        End Property

        Public ReadOnly Property [NumEcg_dpr]() As JoinCondition
            Get
                If _NumEcg_dpr_J Is Nothing Then
                    _NumEcg_dpr_J = TearOff.NumEcg_dpr
                End If
                Return _NumEcg_dpr_J
            End Get
        End Property

        Public ReadOnly Property [Tipo_dpr]() As JoinCondition
            Get
                If _Tipo_dpr_J Is Nothing Then
                    _Tipo_dpr_J = TearOff.Tipo_dpr
                End If
                Return _Tipo_dpr_J
            End Get
        End Property

        Public ReadOnly Property [Descr_dpr]() As JoinCondition
            Get
                If _Descr_dpr_J Is Nothing Then
                    _Descr_dpr_J = TearOff.Descr_dpr
                End If
                Return _Descr_dpr_J
            End Get
        End Property

        Public ReadOnly Property [ValorDef_dpr]() As JoinCondition
            Get
                If _ValorDef_dpr_J Is Nothing Then
                    _ValorDef_dpr_J = TearOff.ValorDef_dpr
                End If
                Return _ValorDef_dpr_J
            End Get
        End Property

        Public ReadOnly Property [Origem_dpr]() As JoinCondition
            Get
                If _Origem_dpr_J Is Nothing Then
                    _Origem_dpr_J = TearOff.Origem_dpr
                End If
                Return _Origem_dpr_J
            End Get
        End Property

        Public ReadOnly Property [IntExtCons_dpr]() As JoinCondition
            Get
                If _IntExtCons_dpr_J Is Nothing Then
                    _IntExtCons_dpr_J = TearOff.IntExtCons_dpr
                End If
                Return _IntExtCons_dpr_J
            End Get
        End Property

        Public ReadOnly Property [IntExtEstrut_dpr]() As JoinCondition
            Get
                If _IntExtEstrut_dpr_J Is Nothing Then
                    _IntExtEstrut_dpr_J = TearOff.IntExtEstrut_dpr
                End If
                Return _IntExtEstrut_dpr_J
            End Get
        End Property

        Public ReadOnly Property [ConsParam_dpr]() As JoinCondition
            Get
                If _ConsParam_dpr_J Is Nothing Then
                    _ConsParam_dpr_J = TearOff.ConsParam_dpr
                End If
                Return _ConsParam_dpr_J
            End Get
        End Property

        Public ReadOnly Property [Restrito_dpr]() As JoinCondition
            Get
                If _Restrito_dpr_J Is Nothing Then
                    _Restrito_dpr_J = TearOff.Restrito_dpr
                End If
                Return _Restrito_dpr_J
            End Get
        End Property

        Public ReadOnly Property [MultiSelecao_dpr]() As JoinCondition
            Get
                If _MultiSelecao_dpr_J Is Nothing Then
                    _MultiSelecao_dpr_J = TearOff.MultiSelecao_dpr
                End If
                Return _MultiSelecao_dpr_J
            End Get
        End Property

        Private _NumEtc_dpr_J As JoinCondition = Nothing
        Private _Parametro_dpr_J As JoinCondition = Nothing
        Private _NumCons_dpr_J As JoinCondition = Nothing
        Private _NumEcg_dpr_J As JoinCondition = Nothing
        Private _Tipo_dpr_J As JoinCondition = Nothing
        Private _Descr_dpr_J As JoinCondition = Nothing
        Private _ValorDef_dpr_J As JoinCondition = Nothing
        Private _Origem_dpr_J As JoinCondition = Nothing
        Private _IntExtCons_dpr_J As JoinCondition = Nothing
        Private _IntExtEstrut_dpr_J As JoinCondition = Nothing
        Private _ConsParam_dpr_J As JoinCondition = Nothing
        Private _Restrito_dpr_J As JoinCondition = Nothing
        Private _MultiSelecao_dpr_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
    End Class

    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Shadows replaces the base default indexer with one that wraps the stored JoinParameter
        ''' in a new JoinClause on every call, and returns Nothing for an unknown alias. Each
        ''' wrapper starts with empty _J caches, while the conditions themselves persist in the
        ''' JoinParameter between lookups.
        ''' </summary>
        Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Creates the proxy lazily and passes it to Query.SetJoins only on the first read. Joins added
    ''' through any later read therefore land in the list the Query was given.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins

        End Get
    End Property

#End Region	

    ''' <summary>
    ''' Runs ValidaDadosNotNull. The Catch with a bare Throw rethrows the same exception, so callers
    ''' receive ExceptionValoresInvalidos with its original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDocumentoParametroInfo As DocumentoParametroInfo)
        Try
            ValidaDadosNotNull(objDocumentoParametroInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal IntExtCons_dpr As Byte, ByVal IntExtEstrut_dpr As Byte, ByVal NumCons_dpr As Int32, ByVal NumEcg_dpr As Int32, ByVal NumEtc_dpr As Int32, ByVal Parametro_dpr As String)
    End Sub

    ''' <summary>
    ''' Collects the names of the three text fields that are Nothing on the Info object, each
    ''' followed by a comma, and throws once with the whole list. With Descr_dpr and ValorDef_dpr
    ''' missing, the list passed is "Descr_dpr,ValorDef_dpr,". Only Nothing fails the check; an
    ''' empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDocumentoParametroInfo As DocumentoParametroInfo)
        Dim Erro As String = ""
        Try
            If objDocumentoParametroInfo.Parametro_dpr Is Nothing Then
                Erro = Erro + "Parametro_dpr,"
            End If
            If objDocumentoParametroInfo.Descr_dpr Is Nothing Then
                Erro = Erro + "Descr_dpr,"
            End If
            If objDocumentoParametroInfo.ValorDef_dpr Is Nothing Then
                Erro = Erro + "ValorDef_dpr,"
            End If
            ' The throw comes after all three checks, so a single call reports every missing field
            ' rather than only the first one found.
            If Erro <> "" Then
                Throw New ExceptionValoresInvalidos("", Erro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works on the loaded recordset as an upsert. If rows are loaded, it searches for the Info's
    ''' key and appends a new row only when the search ends at EOF; when the key is found, the
    ''' matching row is overwritten. With no rows loaded, the search is skipped and a row is always
    ''' appended.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDocumentoParametroInfo As DocumentoParametroInfo)
        Try

            ' Validation runs before any row is added or positioned, so a rejected Info leaves the
            ' cursor and the row count untouched.
            ValidaDados(objDocumentoParametroInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objDocumentoParametroInfo)
                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If
            ' All 13 columns are copied, key columns included. On the overwrite path, the key
            ' values written equal the ones the search just matched.
            Me.NumEtc_dpr = objDocumentoParametroInfo.NumEtc_dpr
            Me.Parametro_dpr = objDocumentoParametroInfo.Parametro_dpr
            Me.NumCons_dpr = objDocumentoParametroInfo.NumCons_dpr
            Me.NumEcg_dpr = objDocumentoParametroInfo.NumEcg_dpr
            Me.Tipo_dpr = objDocumentoParametroInfo.Tipo_dpr
            Me.Descr_dpr = objDocumentoParametroInfo.Descr_dpr
            Me.ValorDef_dpr = objDocumentoParametroInfo.ValorDef_dpr
            Me.Origem_dpr = objDocumentoParametroInfo.Origem_dpr
            Me.IntExtCons_dpr = objDocumentoParametroInfo.IntExtCons_dpr
            Me.IntExtEstrut_dpr = objDocumentoParametroInfo.IntExtEstrut_dpr
            Me.ConsParam_dpr = objDocumentoParametroInfo.ConsParam_dpr
            Me.Restrito_dpr = objDocumentoParametroInfo.Restrito_dpr
            Me.MultiSelecao_dpr = objDocumentoParametroInfo.MultiSelecao_dpr
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks the Info, then hands the whole object to the base Insert. Unlike AddNew, this method
    ''' copies no fields into the current row itself.
    ''' </summary>
    Public Sub Insert(ByVal objDocumentoParametroInfo As DocumentoParametroInfo)
        Try
            ValidaDados(objDocumentoParametroInfo)
            MyBase.Insert(objDocumentoParametroInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same null checks as Insert before passing the Info to the base Alter. A missing
    ''' Parametro_dpr, Descr_dpr or ValorDef_dpr stops the call before the base class runs.
    ''' </summary>
    Public Sub Alter(ByVal objDocumentoParametroInfo As DocumentoParametroInfo)
        Try
            ValidaDados(objDocumentoParametroInfo)
            MyBase.Alter(objDocumentoParametroInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info that carries only the six key values and defers to the Info overload. The
    ''' non-key fields reach MyBase.Delete holding whatever a new DocumentoParametroInfo starts
    ''' with.
    ''' </summary>
    Public Sub Delete(ByVal IntExtCons_dpr As Byte, ByVal IntExtEstrut_dpr As Byte, ByVal NumCons_dpr As Int32, ByVal NumEcg_dpr As Int32, ByVal NumEtc_dpr As Int32, ByVal Parametro_dpr As String)
        Dim objInfo As DocumentoParametroInfo
        Try
            ValidaDELETE(IntExtCons_dpr, IntExtEstrut_dpr, NumCons_dpr, NumEcg_dpr, NumEtc_dpr, Parametro_dpr)
            objInfo = New DocumentoParametroInfo()
            objInfo.NumEtc_dpr = NumEtc_dpr
            objInfo.Parametro_dpr = Parametro_dpr
            objInfo.NumCons_dpr = NumCons_dpr
            objInfo.NumEcg_dpr = NumEcg_dpr
            objInfo.IntExtCons_dpr = IntExtCons_dpr
            objInfo.IntExtEstrut_dpr = IntExtEstrut_dpr
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first. Then, if rows are loaded, it also removes the matching
    ''' row from the local recordset, so the loaded rows no longer show it.
    ''' </summary>
    Public Sub Delete(ByVal objDocumentoParametroInfo As DocumentoParametroInfo)
        Dim objDocumentoParametro As DocumentoParametro
        objDocumentoParametro = New DocumentoParametro
        Try
            ValidaDELETE(objDocumentoParametroInfo.IntExtCons_dpr, objDocumentoParametroInfo.IntExtEstrut_dpr, objDocumentoParametroInfo.NumCons_dpr, objDocumentoParametroInfo.NumEcg_dpr, objDocumentoParametroInfo.NumEtc_dpr, objDocumentoParametroInfo.Parametro_dpr)
            MyBase.Delete(objDocumentoParametroInfo)
            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored after the removal. The caller's place in the recordset thus survives
                ' the lookup.
                Me.ArmazenarPosicaoEFiltro()
                ' The search uses a fresh Info holding only the six key values copied from the
                ' argument.
                Dim objInfo As DocumentoParametroInfo = New DocumentoParametroInfo()
                objInfo.NumEtc_dpr = objDocumentoParametroInfo.NumEtc_dpr
                objInfo.Parametro_dpr = objDocumentoParametroInfo.Parametro_dpr
                objInfo.NumCons_dpr = objDocumentoParametroInfo.NumCons_dpr
                objInfo.NumEcg_dpr = objDocumentoParametroInfo.NumEcg_dpr
                objInfo.IntExtCons_dpr = objDocumentoParametroInfo.IntExtCons_dpr
                objInfo.IntExtEstrut_dpr = objDocumentoParametroInfo.IntExtEstrut_dpr
                Me.FindByPrimaryKey(objInfo)
                ' EOF after the search means no loaded row had that key, and nothing is removed
                ' locally. Otherwise only the current row is deleted and its change accepted, both
                ' limited by adAffectCurrent.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Snapshots the current row into a new DocumentoParametroInfo, copying all 13 columns through
    ''' the typed properties. Changing the returned object afterwards does not change the row.
    ''' </summary>
    Public Function GetInfoData() As DocumentoParametroInfo
        Dim objDocumentoParametroInfo As DocumentoParametroInfo = New DocumentoParametroInfo
        With objDocumentoParametroInfo
            ' BOF or EOF true means the recordset has no current row. In that case nothing is
            ' read, and the returned object keeps the values a new DocumentoParametroInfo
            ' starts with instead of failing on the field reads.
            If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
                .NumEtc_dpr = Me.NumEtc_dpr
                .Parametro_dpr = Me.Parametro_dpr
                .NumCons_dpr = Me.NumCons_dpr
                .NumEcg_dpr = Me.NumEcg_dpr
                .Tipo_dpr = Me.Tipo_dpr
                .Descr_dpr = Me.Descr_dpr
                .ValorDef_dpr = Me.ValorDef_dpr
                .Origem_dpr = Me.Origem_dpr
                .IntExtCons_dpr = Me.IntExtCons_dpr
                .IntExtEstrut_dpr = Me.IntExtEstrut_dpr
                .ConsParam_dpr = Me.ConsParam_dpr
                .Restrito_dpr = Me.Restrito_dpr
                .MultiSelecao_dpr = Me.MultiSelecao_dpr
            End If
        End With
        Return objDocumentoParametroInfo
    End Function

End Class
