' Maps the ApuracaoDifAliqICMS table onto an ADO recordset entity built on SqlClientEntity.
' LoadAll or LoadByPrimaryKey fill the recordset, and the typed properties and their s_ string
' twins then read and write the current row through GetField. Insert, update and delete commands
' are built from one ordered parameter list in CreateParameters, and the insert also returns the
' new identity through an output parameter. Parameters, ColumnNames and
' ApuracaoDifAliqICMSColumnNames fix the SQL types and column names used everywhere else. Where,
' Aggregate and Joins hand out builders that register conditions on the entity's Query, where they
' stay until the matching reset runs.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ApuracaoDifAliqICMS
    Inherits SqlClientEntity

    ''' <summary>
    ''' Base for the ApuracaoDifAliqICMS entity. It is MustInherit, so callers use a derived
    ''' class; Delete creates an ApuracaoDifAliqICMS for that reason. One MyFields instance per
    ''' entity holds the Field slots passed to GetField together with each column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' QuerySource names the table in every statement built here: LoadAll,
        ' LoadByPrimaryKey, insert and delete. It is also the source under which where
        ' conditions are registered, so changing it moves all of them together.
        Me.QuerySource = "ApuracaoDifAliqICMS"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The AddNew(info) overload in the other part of this class calls
    ''' MyBase.AddNew directly, so it goes straight to SqlClientEntity and skips this override;
    ''' logic added here would not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no filter. params stays Nothing, so no parameter declarations are
    ''' needed ahead of the SELECT.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean
        ' A typed Nothing rather than an empty dictionary, so LoadFromSql gets no parameters to
        ' declare or bind for this plain SELECT.
        Dim params As ListDictionary = Nothing
        ' Unlike LoadByPrimaryKey, the table name is not wrapped in brackets here. That holds
        ' while QuerySource stays a plain identifier such as "ApuracaoDifAliqICMS". Returns
        ' whatever LoadFromSql reports for the load.
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the single row whose identity key equals Num_apd and returns what LoadFromSql
    ''' reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_apd As Integer) As Boolean
        ' The same dictionary feeds both the declaration text and the binding in LoadFromSql, so
        ' the key and value must be added before CriaDeclaracaoParametros runs.
        Dim params As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        ' The key is the Parameters.Num_apd parameter object, named "@Num_apd" with type Int, and
        ' the value is the Integer the caller passed.
        params.Add(_ApuracaoDifAliqICMS.Parameters.Num_apd, Num_apd)

        ' The declaration text is built from this dictionary, so the predicate from
        ' GetWherePrimaryKey must refer to @Num_apd for the value to be bound.
        Dim sqlCmdParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        Dim sql As String
        ' wherePrimaryKey is still "" at this point, so sql ends in "WHERE " and holds the
        ' declaration text followed by "SELECT * FROM [ApuracaoDifAliqICMS] WHERE ".
        sql = sqlCmdParameters & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        ' The predicate is fetched only now and is appended when LoadFromSql is called, so the
        ' final text is sql followed by the primary-key predicate.
        wherePrimaryKey = GetWherePrimaryKey()

        ' sql and wherePrimaryKey are joined here. Moving this concatenation above the
        ' GetWherePrimaryKey call would leave the statement ending in a bare WHERE.
        Return MyBase.LoadFromSql(sql + wherePrimaryKey, params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns one lazily created instance per entity. COM callers use it because they cannot
    ''' read the Const names in ColumnNames.
    ''' </summary>
    Public Function ColumnNamesCOM() As ApuracaoDifAliqICMSColumnNames
        ' Created on first call and kept in _ColumnNames, so every COM caller of one entity gets
        ' the same instance back.
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New ApuracaoDifAliqICMSColumnNames()
        End If
        Return _ColumnNames
    End Function

    ''' <summary>
    ''' Starts as Nothing and is filled only by ColumnNamesCOM.
    ''' </summary>
    Private _ColumnNames As ApuracaoDifAliqICMSColumnNames

    ''' <summary>
    ''' Typed accessors read and write the current row of the loaded recordset. Each one names
    ''' its column through ColumnNames, so every constant must match the table column exactly.
    ''' </summary>
    Public Overridable Property Num_apd As Integer
        Get
            ' Integer here matches the Int declared in Parameters.Num_apd. The fields slot and the
            ' ColumnNames constant are passed together so GetField can reach the column of the
            ' current row.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_apd, ColumnNames.Num_apd))
        End Get
        Set(ByVal Value As Integer)
            ' Writes go to the current row of the loaded recordset. AddNew(info) never assigns
            ' this property, because the table fills Num_apd as identity.
            MyBase.SetInteger(MyBase.GetField(fields.Num_apd, ColumnNames.Num_apd), Value)
        End Set
    End Property

    Public Overridable Property Empresa_apd As Short
        Get
            ' Short here pairs with SmallInt in Parameters.Empresa_apd. Changing the width of one
            ' without the other would make the accessor and the command parameter disagree.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_apd, ColumnNames.Empresa_apd))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_apd, ColumnNames.Empresa_apd), Value)
        End Set
    End Property

    Public Overridable Property Data_apd As DateTime
        Get
            ' Data_apd is one of the two date columns that ValidaDadosNotNull checks before
            ' AddNew, Insert and Alter accept an info.
            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_apd, ColumnNames.Data_apd))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Data_apd, ColumnNames.Data_apd), Value)
        End Set
    End Property

    Public Overridable Property Tipo_apd As Byte
        Get
            ' Byte here pairs with TinyInt in Parameters.Tipo_apd, so values run from 0 to 255 on
            ' both sides.
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_apd, ColumnNames.Tipo_apd))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_apd, ColumnNames.Tipo_apd), Value)
        End Set
    End Property

    Public Overridable Property ValContabil_apd As Double
        Get
            ' Double here pairs with the adDouble type used by Parameters.ValContabil_apd.
            Return MyBase.GetDouble(MyBase.GetField(fields.ValContabil_apd, ColumnNames.ValContabil_apd))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValContabil_apd, ColumnNames.ValContabil_apd), Value)
        End Set
    End Property

    Public Overridable Property ValDiferenca_apd As Double
        Get
            ' Same Double and adDouble pairing as ValContabil_apd. The two amount columns are
            ' declared identically throughout this class.
            Return MyBase.GetDouble(MyBase.GetField(fields.ValDiferenca_apd, ColumnNames.ValDiferenca_apd))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValDiferenca_apd, ColumnNames.ValDiferenca_apd), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_apd As String
        Get
            ' String here pairs with the VarChar parameter of size 8 in Parameters.UsrCad_apd.
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_apd, ColumnNames.UsrCad_apd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_apd, ColumnNames.UsrCad_apd), Value)
        End Set
    End Property

    Public Overridable Property DataCad_apd As DateTime
        Get
            ' DataCad_apd is the second date that ValidaDadosNotNull checks, next to Data_apd.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_apd, ColumnNames.DataCad_apd))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_apd, ColumnNames.DataCad_apd), Value)
        End Set
    End Property

    Public Overridable Property NumCimp_apd As Integer
        Get
            ' One of the four optional columns. GetInfoData reads it only after IsColumnNull
            ' returns False, so GetInteger is never asked for a null NumCimp_apd on that path.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCimp_apd, ColumnNames.NumCimp_apd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCimp_apd, ColumnNames.NumCimp_apd), Value)
        End Set
    End Property

    Public Overridable Property EmpresaProc_apd As Short
        Get
            ' Optional like NumCimp_apd. AddNew(info) writes null here through SetColumnNull when
            ' the info has no value, instead of keeping what the row held before.
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc_apd, ColumnNames.EmpresaProc_apd))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaProc_apd, ColumnNames.EmpresaProc_apd), Value)
        End Set
    End Property

    Public Overridable Property ObraProc_apd As String
        Get
            ' String here pairs with the VarChar parameter of size 5 in Parameters.ObraProc_apd.
            Return MyBase.GetString(MyBase.GetField(fields.ObraProc_apd, ColumnNames.ObraProc_apd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraProc_apd, ColumnNames.ObraProc_apd), Value)
        End Set
    End Property

    Public Overridable Property NumProc_apd As Integer
        Get
            ' Last of the optional columns. It is handled the same way as NumCimp_apd in
            ' AddNew(info) and GetInfoData.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_apd, ColumnNames.NumProc_apd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_apd, ColumnNames.NumProc_apd), Value)
        End Set
    End Property

    ''' <summary>
    ''' String accessors map database null to String.Empty and back. A null column reads as "",
    ''' and assigning "" sets the column to null instead of converting it. Any other text goes
    ''' through the typed setter.
    ''' </summary>
    Public Overridable Property s_Num_apd As String
        Get
            ' IsColumnNull is checked first, so GetIntegerAsString is reached only when the column
            ' holds a value.
            If Me.IsColumnNull(ColumnNames.Num_apd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_apd, ColumnNames.Num_apd))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to "", so assigning Nothing also sets the
            ' column to null rather than failing in the parser.
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Num_apd)
            Else
                ' Text is parsed by SetIntegerAsString and then stored through the typed Num_apd
                ' setter. Both accessors therefore write the same Field.
                Me.Num_apd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_apd As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_apd) Then
                Return String.Empty
            Else
                ' For example, a non-null Empresa_apd of 3 comes back as text through
                ' GetShortAsString, while a null column never reaches that call.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_apd, ColumnNames.Empresa_apd))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Empresa_apd)
            Else
                ' Parsing goes through SetShortAsString, so whatever it accepts or rejects decides
                ' what this setter accepts.
                Me.Empresa_apd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Data_apd As String
        Get
            If Me.IsColumnNull(ColumnNames.Data_apd) Then
                Return String.Empty
            Else
                ' Dates come back as text through GetDateTimeAsString, and a null date comes back
                ' as "" instead of a formatted default value.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_apd, ColumnNames.Data_apd))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Data_apd)
            Else
                ' Any text other than "" is handed to SetDateTimeAsString and then to the Data_apd
                ' setter. Clearing the date is only possible with "" or Nothing.
                Me.Data_apd = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_apd As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_apd) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_apd, ColumnNames.Tipo_apd))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Tipo_apd)
            Else
                ' Parsed by SetByteAsString and stored through the Byte-typed Tipo_apd setter.
                Me.Tipo_apd = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValContabil_apd As String
        Get
            If Me.IsColumnNull(ColumnNames.ValContabil_apd) Then
                Return String.Empty
            Else
                ' Both amount columns format through GetDoubleAsString, so they produce the same
                ' text for the same stored number.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValContabil_apd, ColumnNames.ValContabil_apd))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.ValContabil_apd)
            Else
                ' Parsed by SetDoubleAsString before it reaches the Double-typed setter.
                Me.ValContabil_apd = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValDiferenca_apd As String
        Get
            If Me.IsColumnNull(ColumnNames.ValDiferenca_apd) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDiferenca_apd, ColumnNames.ValDiferenca_apd))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.ValDiferenca_apd)
            Else
                Me.ValDiferenca_apd = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For the string columns this means an empty but non-null value cannot be written through
    ''' s_UsrCad_apd or s_ObraProc_apd, because assigning "" always stores null.
    ''' </summary>
    Public Overridable Property s_UsrCad_apd As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_apd) Then
                Return String.Empty
            Else
                ' GetStringAsString is still reached only for a non-null value, so a stored null
                ' and a stored "" both read back as "" here.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_apd, ColumnNames.UsrCad_apd))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.UsrCad_apd)
            Else
                ' The text passes through SetStringAsString before the typed setter, so this path
                ' and a direct UsrCad_apd assignment can differ by whatever that helper does.
                Me.UsrCad_apd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_apd As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_apd) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_apd, ColumnNames.DataCad_apd))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.DataCad_apd)
            Else
                ' Same null rule as s_Data_apd. Assigning "" leaves DataCad_apd null, which the
                ' typed getter then has to handle.
                Me.DataCad_apd = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCimp_apd As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCimp_apd) Then
                Return String.Empty
            Else
                ' Reads the optional import link as text. A missing link shows as "", which
                ' matches the null that AddNew(info) writes when the info has none.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCimp_apd, ColumnNames.NumCimp_apd))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.NumCimp_apd)
            Else
                ' A non-empty value goes through SetIntegerAsString and the typed NumCimp_apd
                ' setter.
                Me.NumCimp_apd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaProc_apd As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpresaProc_apd) Then
                Return String.Empty
            Else
                ' Same pattern as s_Empresa_apd, applied to the optional EmpresaProc_apd column.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc_apd, ColumnNames.EmpresaProc_apd))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.EmpresaProc_apd)
            Else
                Me.EmpresaProc_apd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraProc_apd As String
        Get
            If Me.IsColumnNull(ColumnNames.ObraProc_apd) Then
                Return String.Empty
            Else
                ' Mirrors s_UsrCad_apd, so a null ObraProc_apd and an empty one both read back as
                ' "".
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc_apd, ColumnNames.ObraProc_apd))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.ObraProc_apd)
            Else
                Me.ObraProc_apd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_apd As String
        Get
            If Me.IsColumnNull(ColumnNames.NumProc_apd) Then
                Return String.Empty
            Else
                ' Completes the set: every one of the twelve columns has a typed accessor and a
                ' matching s_ accessor.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_apd, ColumnNames.NumProc_apd))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.NumProc_apd)
            Else
                Me.NumProc_apd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on first access and kept for the life of the entity. Conditions added through it
    ''' accumulate on Query until WhereClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' Lazy creation means reading Where on an entity that never filters allocates nothing.
            If _whereClause Is Nothing Then
                ' Me is passed so the clause and all its tear-offs register conditions on this
                ' entity's Query under this entity's QuerySource.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Never reset to Nothing in this class. WhereClauseReset empties the clause but keeps this
    ''' instance.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Created on first access and kept for the life of the entity. Aggregates added through it
    ''' accumulate on Query until AggregateClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' Same lazy pattern as Where. The clause is created once and reused for the life of
            ' the entity.
            If _aggregateClause Is Nothing Then
                ' Me ties every aggregate added through the clause to this entity's Query.
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Kept after AggregateClauseReset, which clears the contents but not this reference.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Builds the INSERT from the same parameter list used for updates. Num_apd is left out of
    ''' the column list because the table assigns it as identity.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new command for each call, so parameters from one insert are never carried into the
        ' next.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sqlcmdFields As StringBuilder = New StringBuilder()
        Dim sqlcmdParms As StringBuilder = New StringBuilder()

        ' Text command, so the placeholders and the identity SELECT are sent as written below.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters appends Num_apd last. ADO binds "?" placeholders by position, so
        ' the eleven value placeholders take the first eleven parameters and the final "?"
        ' takes Num_apd. Adding a parameter after Num_apd would shift that binding.
        Me.CreateParameters(cmd)
        Dim p As UAUADODB.Parameter
        ' Walks the parameters in the order CreateParameters appended them, which keeps each
        ' column name in the same position as its "?".
        For Each p In cmd.Parameters
            ' Example result: "[Empresa_apd],[Data_apd],...,[NumProc_apd]," paired with eleven
            ' "?,". The trailing comma of each list is dropped later by ToString(0, Length -
            ' 1).
            If p.Name <> Parameters.Num_apd.Name Then
                sqlcmdFields.Append("[")
                ' Strips the "@" so "@Empresa_apd" becomes the column name "Empresa_apd" inside
                ' the brackets.
                sqlcmdFields.Append(p.Name.Replace("@", ""))
                sqlcmdFields.Append("],")
                ' One "?" per column written, so the field list and the value list always have
                ' equal length: eleven of each.
                sqlcmdParms.Append("?,")
            End If
        Next p

        Dim paramID As UAUADODB.Parameter = New UAUADODB.ParameterClass()
        ' Marked as output so the value assigned by "SELECT ? = SCOPE_IDENTITY()" comes back
        ' in this parameter after execution.
        cmd.Parameters(Parameters.Num_apd.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' SCOPE_IDENTITY returns the identity generated in the current scope, so an identity
        ' created by a trigger on another table does not replace it. Full text: "INSERT INTO
        ' [ApuracaoDifAliqICMS] ([Empresa_apd],...,[NumProc_apd]) VALUES (?,...,?)  SELECT ? =
        ' SCOPE_IDENTITY()".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
                                        " SELECT {3} = SCOPE_IDENTITY()  ", _
                                        New Object(3) {Me.QuerySource, _
                                        sqlcmdFields.ToString(0, sqlcmdFields.Length - 1), _
                                        sqlcmdParms.ToString(0, sqlcmdParms.Length - 1), _
                                        "?" _
        } _
        )

        ' The caller receives the command with its parameters appended but not yet valued.
        Return cmd

    End Function

    ''' <summary>
    ''' Update passes all twelve parameters, in CreateParameters order, to GetSQLUpdate, which
    ''' builds the statement text from that list.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' Built fresh per call, like the insert command.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' All twelve parameters are appended, Num_apd last. Here Num_apd stays an input, unlike in
        ' the insert command.
        Me.CreateParameters(cmd)

        ' The whole statement text comes from GetSQLUpdate, which gets the parameter collection
        ' rather than a column list.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim whereSql As StringBuilder = New StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the key parameter is appended, which is why Delete(Integer) can send an info
        ' holding nothing but Num_apd.
        cmd.Parameters.Append(Parameters.Num_apd)

        ' For this single parameter the command text begins with the declaration built by
        ' CriaDeclaracaoParametros.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The same GetWherePrimaryKey predicate used by LoadByPrimaryKey is appended, so loading
        ' and deleting select the row the same way.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The order is load-bearing: Num_apd must stay last for the positional binding in
    ''' GetInsertCommand. New columns belong before it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' Positions 1 to 11 pair with the eleven "?" in the insert VALUES list, column for column,
        ' because the insert loop walks this same order.
        cmd.Parameters.Append(Parameters.Empresa_apd)
        cmd.Parameters.Append(Parameters.Data_apd)
        cmd.Parameters.Append(Parameters.Tipo_apd)
        cmd.Parameters.Append(Parameters.ValContabil_apd)
        cmd.Parameters.Append(Parameters.ValDiferenca_apd)
        cmd.Parameters.Append(Parameters.UsrCad_apd)
        cmd.Parameters.Append(Parameters.DataCad_apd)
        cmd.Parameters.Append(Parameters.NumCimp_apd)
        cmd.Parameters.Append(Parameters.EmpresaProc_apd)
        cmd.Parameters.Append(Parameters.ObraProc_apd)
        cmd.Parameters.Append(Parameters.NumProc_apd)
        ' Position 12. In the insert it becomes the output that receives SCOPE_IDENTITY; in the
        ' update it is passed to GetSQLUpdate with the rest.
        cmd.Parameters.Append(Parameters.Num_apd)
    End Sub

    ''' <summary>
    ''' The primary key and the identity are the same column. Both must agree with the Num_apd
    ''' exclusion in GetInsertCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A literal string, not ColumnNames.Num_apd. Renaming the column means changing this,
        ' GetIdentityField and the constants together.
        Return New String() {"Num_apd"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        ' Same column as the primary key, also written as a literal.
        Return "Num_apd"
    End Function

    ''' <summary>
    ''' Positions the cursor by zero-based index, counting from the first row. An Index at or
    ''' beyond RowCount walks RowCount - 1 steps and leaves the cursor on the last row. Zero or
    ''' a negative value stays on the first row, and on an empty set only Rewind runs. With 5
    ''' rows, Index 2 lands on the third row and Index 9 ends on the fifth.
    ''' </summary>
    Sub Item(Index As Integer)

        ' With zero rows, any Index of 0 or more lands here. The loop below then runs no steps, so
        ' only Rewind happens.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' To RowCount - 2 inclusive gives RowCount - 1 moves. With 5 rows, i takes 0 to 3,
            ' four moves from the first row to the fifth.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Rewind alone leaves the cursor on the first row, which covers Index 0 and every
            ' negative Index.
            MyBase.Rewind()
        Else
            ' Rewind first so the walk always counts from the first row, whatever row was current
            ' before.
            MyBase.Rewind()
            ' To Index - 1 inclusive gives exactly Index moves. Index 2 gives two moves, from the
            ' first row to the third.
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' One parameter factory per column, fixing the SQL type and size used by every command and
    ''' filter. Each name carries the "@" prefix that GetInsertCommand and AddJoinCondition
    ''' strip to recover the column name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_apd() As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the fixed-width types. Only the two VarChar parameters give
                ' a real length.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_apd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_apd() As UAUADODB.Parameter
            Get
                ' SmallInt, matching the Short accessor for Empresa_apd.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_apd", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Data_apd() As UAUADODB.Parameter
            Get
                ' DateTime, shared by both date columns.
                Return UAUADODBUtil.CriaADODBAParameter("@Data_apd", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_apd() As UAUADODB.Parameter
            Get
                ' TinyInt, matching the Byte accessor for Tipo_apd.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_apd", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Both amount columns use the ADO double type instead of a SqlDbType, with the extra
        ''' arguments 18 and 6 passed to the factory.
        ''' </summary>
        Public Shared ReadOnly Property ValContabil_apd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValContabil_apd", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property ValDiferenca_apd() As UAUADODB.Parameter
            Get
                ' Declared exactly like ValContabil_apd, so both amounts travel with the same type
                ' and numbers.
                Return UAUADODBUtil.CriaADODBAParameter("@ValDiferenca_apd", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        ''' <summary>
        ''' Size 8 here and size 5 on ObraProc_apd are the lengths declared on these string
        ''' parameters. If the table widths change, these sizes must change too.
        ''' </summary>
        Public Shared ReadOnly Property UsrCad_apd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_apd", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_apd() As UAUADODB.Parameter
            Get
                ' Same declaration as Data_apd.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_apd", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimp_apd() As UAUADODB.Parameter
            Get
                ' Each read calls CriaADODBAParameter again, so every command or condition that
                ' asks for this parameter gets the result of its own factory call.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimp_apd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaProc_apd() As UAUADODB.Parameter
            Get
                ' SmallInt, matching EmpresaProc_apd's Short accessor, as for Empresa_apd.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_apd", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraProc_apd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_apd", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_apd() As UAUADODB.Parameter
            Get
                ' Int, like Num_apd and NumCimp_apd. The three integer columns share this
                ' declaration.
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_apd", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-exposed counterpart of ColumnNames. It uses read-only instance properties because
    ''' COM clients see only instance members. Its values must stay identical to the constants
    ''' in ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class ApuracaoDifAliqICMSColumnNames

        ''' <summary>
        ''' Public and parameterless, which a ComClass needs so COM clients can create it.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Num_apd() As String
            Get
                ' The literal must stay equal to ColumnNames.Num_apd. Nothing in the code links
                ' the two.
                Return "Num_apd"
            End Get
        End Property

        Public ReadOnly Property Empresa_apd() As String
            Get
                ' Each property returns a fixed literal. Nothing is cached or looked up.
                Return "Empresa_apd"
            End Get
        End Property

        Public ReadOnly Property Data_apd() As String
            Get
                Return "Data_apd"
            End Get
        End Property

        Public ReadOnly Property Tipo_apd() As String
            Get
                Return "Tipo_apd"
            End Get
        End Property

        Public ReadOnly Property ValContabil_apd() As String
            Get
                Return "ValContabil_apd"
            End Get
        End Property

        Public ReadOnly Property ValDiferenca_apd() As String
            Get
                Return "ValDiferenca_apd"
            End Get
        End Property

        Public ReadOnly Property UsrCad_apd() As String
            Get
                Return "UsrCad_apd"
            End Get
        End Property

        Public ReadOnly Property DataCad_apd() As String
            Get
                Return "DataCad_apd"
            End Get
        End Property

        Public ReadOnly Property NumCimp_apd() As String
            Get
                Return "NumCimp_apd"
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_apd() As String
            Get
                Return "EmpresaProc_apd"
            End Get
        End Property

        Public ReadOnly Property ObraProc_apd() As String
            Get
                Return "ObraProc_apd"
            End Get
        End Property

        Public ReadOnly Property NumProc_apd() As String
            Get
                ' The last of twelve properties, one per column, in the same order as ColumnNames.
                Return "NumProc_apd"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Hidden from COM. These constants serve as field names for GetField and IsColumnNull, and
    ''' as keys for where, aggregate and join conditions.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Const values are compiled into every caller that uses them, so changing one means
        ''' rebuilding those callers too.
        ''' </summary>
        Public Const Num_apd As String = "Num_apd"
        Public Const Empresa_apd As String = "Empresa_apd"
        Public Const Data_apd As String = "Data_apd"
        Public Const Tipo_apd As String = "Tipo_apd"
        Public Const ValContabil_apd As String = "ValContabil_apd"
        Public Const ValDiferenca_apd As String = "ValDiferenca_apd"
        Public Const UsrCad_apd As String = "UsrCad_apd"
        Public Const DataCad_apd As String = "DataCad_apd"
        Public Const NumCimp_apd As String = "NumCimp_apd"
        Public Const EmpresaProc_apd As String = "EmpresaProc_apd"
        Public Const ObraProc_apd As String = "ObraProc_apd"
        ''' <summary>
        ''' Twelve constants, one per column. Every accessor, condition and validation in this class
        ''' names its column through one of these.
        ''' </summary>
        Public Const NumProc_apd As String = "NumProc_apd"
    End Class

    ''' <summary>
    ''' One Field slot per column. The shared fields instance is created with the entity, and each
    ''' slot starts as Nothing.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Read by both Num_apd accessors, together with the matching column name.
        ''' </summary>
        Public Property Num_apd As UAUADODB.Field
        Public Property Empresa_apd As UAUADODB.Field
        Public Property Data_apd As UAUADODB.Field
        Public Property Tipo_apd As UAUADODB.Field
        Public Property ValContabil_apd As UAUADODB.Field
        Public Property ValDiferenca_apd As UAUADODB.Field
        Public Property UsrCad_apd As UAUADODB.Field
        Public Property DataCad_apd As UAUADODB.Field
        Public Property NumCimp_apd As UAUADODB.Field
        Public Property EmpresaProc_apd As UAUADODB.Field
        Public Property ObraProc_apd As UAUADODB.Field
        Public Property NumProc_apd As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Filter builder bound to one entity. It registers its conditions on that entity's Query
    ''' under QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is held for the clause's whole life. Every condition goes to that entity's
        ''' Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "TearOff's class"
        ''' <summary>
        ''' Each property access here creates and registers a new WhereParameter, so reading
        ''' TearOff.Data_apd twice adds two conditions on the same column. That is how a range
        ''' over one column is expressed. Every condition starts with the Equal operand.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off keeps its parent clause and reaches the entity through _clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_apd() As WhereParameter
                Get
                    ' A new WhereParameter for Num_apd with the Int parameter and the Equal
                    ' operand. Callers can change the operand on the returned object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_apd, Parameters.Num_apd, WhereParameter.Operand.Equal)
                    ' Registered under QuerySource right away, so the condition counts as soon as
                    ' the property is read, even before a value is given.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_apd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_apd, Parameters.Empresa_apd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_apd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_apd, Parameters.Data_apd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_apd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_apd, Parameters.Tipo_apd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValContabil_apd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValContabil_apd, Parameters.ValContabil_apd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDiferenca_apd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDiferenca_apd, Parameters.ValDiferenca_apd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_apd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_apd, Parameters.UsrCad_apd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_apd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_apd, Parameters.DataCad_apd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimp_apd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCimp_apd, Parameters.NumCimp_apd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_apd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc_apd, Parameters.EmpresaProc_apd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_apd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_apd, Parameters.ObraProc_apd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_apd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_apd, Parameters.NumProc_apd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The owning clause. Tear-offs have no entity of their own.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Created once per WhereClause, so every tear-off shares the same clause and entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Created once. A single tear-off serves every cached accessor of this clause.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Set only by the TearOff getter and never reset, not even by WhereClauseReset.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
#End Region

        ''' <summary>
        ''' Cached accessors: the first read registers the condition and later reads return the
        ''' same object. Setting a value twice through here therefore changes one condition
        ''' rather than adding a second.
        ''' </summary>
        Public ReadOnly Property Num_apd() As WhereParameter
            Get
                ' The first read goes through TearOff and registers one condition; later reads
                ' return the cached object without adding another.
                If _Num_apd_W Is Nothing Then
                    _Num_apd_W = TearOff.Num_apd
                End If
                Return _Num_apd_W
            End Get
        End Property

        Public ReadOnly Property Empresa_apd() As WhereParameter
            Get
                If _Empresa_apd_W Is Nothing Then
                    _Empresa_apd_W = TearOff.Empresa_apd
                End If
                Return _Empresa_apd_W
            End Get
        End Property

        Public ReadOnly Property Data_apd() As WhereParameter
            Get
                If _Data_apd_W Is Nothing Then
                    _Data_apd_W = TearOff.Data_apd
                End If
                Return _Data_apd_W
            End Get
        End Property

        Public ReadOnly Property Tipo_apd() As WhereParameter
            Get
                If _Tipo_apd_W Is Nothing Then
                    _Tipo_apd_W = TearOff.Tipo_apd
                End If
                Return _Tipo_apd_W
            End Get
        End Property

        Public ReadOnly Property ValContabil_apd() As WhereParameter
            Get
                If _ValContabil_apd_W Is Nothing Then
                    _ValContabil_apd_W = TearOff.ValContabil_apd
                End If
                Return _ValContabil_apd_W
            End Get
        End Property

        Public ReadOnly Property ValDiferenca_apd() As WhereParameter
            Get
                If _ValDiferenca_apd_W Is Nothing Then
                    _ValDiferenca_apd_W = TearOff.ValDiferenca_apd
                End If
                Return _ValDiferenca_apd_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_apd() As WhereParameter
            Get
                If _UsrCad_apd_W Is Nothing Then
                    _UsrCad_apd_W = TearOff.UsrCad_apd
                End If
                Return _UsrCad_apd_W
            End Get
        End Property

        Public ReadOnly Property DataCad_apd() As WhereParameter
            Get
                If _DataCad_apd_W Is Nothing Then
                    _DataCad_apd_W = TearOff.DataCad_apd
                End If
                Return _DataCad_apd_W
            End Get
        End Property

        Public ReadOnly Property NumCimp_apd() As WhereParameter
            Get
                If _NumCimp_apd_W Is Nothing Then
                    _NumCimp_apd_W = TearOff.NumCimp_apd
                End If
                Return _NumCimp_apd_W
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_apd() As WhereParameter
            Get
                If _EmpresaProc_apd_W Is Nothing Then
                    _EmpresaProc_apd_W = TearOff.EmpresaProc_apd
                End If
                Return _EmpresaProc_apd_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_apd() As WhereParameter
            Get
                If _ObraProc_apd_W Is Nothing Then
                    _ObraProc_apd_W = TearOff.ObraProc_apd
                End If
                Return _ObraProc_apd_W
            End Get
        End Property

        Public ReadOnly Property NumProc_apd() As WhereParameter
            Get
                If _NumProc_apd_W Is Nothing Then
                    _NumProc_apd_W = TearOff.NumProc_apd
                End If
                Return _NumProc_apd_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both the cached accessors and the where conditions registered on the query.
        ''' Clearing only the caches would leave old conditions applied with no accessor to
        ''' reach them. Clearing only the query would leave cached objects that are no longer
        ''' part of it.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' The caches are cleared first, so the next read of any accessor builds and registers
            ' a new condition.
            _Num_apd_W = Nothing
            _Empresa_apd_W = Nothing
            _Data_apd_W = Nothing
            _Tipo_apd_W = Nothing
            _ValContabil_apd_W = Nothing
            _ValDiferenca_apd_W = Nothing
            _UsrCad_apd_W = Nothing
            _DataCad_apd_W = Nothing
            _NumCimp_apd_W = Nothing
            _EmpresaProc_apd_W = Nothing
            _ObraProc_apd_W = Nothing
            _NumProc_apd_W = Nothing
            ' Empties the query's where list. This also removes conditions added straight through
            ' TearOff, which have no cache slot.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache slot per column, filled on first read of the matching accessor.
        ''' </summary>
        Private _Num_apd_W As WhereParameter = Nothing
        Private _Empresa_apd_W As WhereParameter = Nothing
        Private _Data_apd_W As WhereParameter = Nothing
        Private _Tipo_apd_W As WhereParameter = Nothing
        Private _ValContabil_apd_W As WhereParameter = Nothing
        Private _ValDiferenca_apd_W As WhereParameter = Nothing
        Private _UsrCad_apd_W As WhereParameter = Nothing
        Private _DataCad_apd_W As WhereParameter = Nothing
        Private _NumCimp_apd_W As WhereParameter = Nothing
        Private _EmpresaProc_apd_W As WhereParameter = Nothing
        Private _ObraProc_apd_W As WhereParameter = Nothing
        Private _NumProc_apd_W As WhereParameter = Nothing

        ''' <summary>
        ''' Typed as BusinessEntity, so only its Query and QuerySource are used here.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Aggregate builder with the same split as WhereClause. TearOff adds a new
    ''' AggregateParameter on every read, while the cached accessors add one per column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Holds the entity whose Query receives every aggregate.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Mirrors the where tear-off, but builds AggregateParameter objects and registers each one
        ''' on every read.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the parent clause, through which the entity's Query is reached.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_apd() As AggregateParameter
                Get
                    ' Unlike the where tear-off, no Operand is given and no QuerySource is passed
                    ' on registration.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_apd, Parameters.Num_apd)
                    ' Added to the query's aggregate list at once. Two reads add two aggregates on
                    ' the same column.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_apd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_apd, Parameters.Empresa_apd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_apd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_apd, Parameters.Data_apd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_apd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_apd, Parameters.Tipo_apd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValContabil_apd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValContabil_apd, Parameters.ValContabil_apd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDiferenca_apd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDiferenca_apd, Parameters.ValDiferenca_apd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_apd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_apd, Parameters.UsrCad_apd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_apd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_apd, Parameters.DataCad_apd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimp_apd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCimp_apd, Parameters.NumCimp_apd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_apd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc_apd, Parameters.EmpresaProc_apd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_apd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_apd, Parameters.ObraProc_apd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_apd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_apd, Parameters.NumProc_apd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Created once per AggregateClause and reused by all the cached accessors below.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter
#End Region

        ''' <summary>
        ''' Cached like the where accessors: one aggregate per column, until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_apd() As AggregateParameter
            Get
                If _Num_apd_W Is Nothing Then
                    _Num_apd_W = TearOff.Num_apd
                End If
                Return _Num_apd_W
            End Get
        End Property

        Public ReadOnly Property Empresa_apd() As AggregateParameter
            Get
                If _Empresa_apd_W Is Nothing Then
                    _Empresa_apd_W = TearOff.Empresa_apd
                End If
                Return _Empresa_apd_W
            End Get
        End Property

        Public ReadOnly Property Data_apd() As AggregateParameter
            Get
                If _Data_apd_W Is Nothing Then
                    _Data_apd_W = TearOff.Data_apd
                End If
                Return _Data_apd_W
            End Get
        End Property

        Public ReadOnly Property Tipo_apd() As AggregateParameter
            Get
                If _Tipo_apd_W Is Nothing Then
                    _Tipo_apd_W = TearOff.Tipo_apd
                End If
                Return _Tipo_apd_W
            End Get
        End Property

        Public ReadOnly Property ValContabil_apd() As AggregateParameter
            Get
                If _ValContabil_apd_W Is Nothing Then
                    _ValContabil_apd_W = TearOff.ValContabil_apd
                End If
                Return _ValContabil_apd_W
            End Get
        End Property

        Public ReadOnly Property ValDiferenca_apd() As AggregateParameter
            Get
                If _ValDiferenca_apd_W Is Nothing Then
                    _ValDiferenca_apd_W = TearOff.ValDiferenca_apd
                End If
                Return _ValDiferenca_apd_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_apd() As AggregateParameter
            Get
                If _UsrCad_apd_W Is Nothing Then
                    _UsrCad_apd_W = TearOff.UsrCad_apd
                End If
                Return _UsrCad_apd_W
            End Get
        End Property

        Public ReadOnly Property DataCad_apd() As AggregateParameter
            Get
                If _DataCad_apd_W Is Nothing Then
                    _DataCad_apd_W = TearOff.DataCad_apd
                End If
                Return _DataCad_apd_W
            End Get
        End Property

        Public ReadOnly Property NumCimp_apd() As AggregateParameter
            Get
                If _NumCimp_apd_W Is Nothing Then
                    _NumCimp_apd_W = TearOff.NumCimp_apd
                End If
                Return _NumCimp_apd_W
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_apd() As AggregateParameter
            Get
                If _EmpresaProc_apd_W Is Nothing Then
                    _EmpresaProc_apd_W = TearOff.EmpresaProc_apd
                End If
                Return _EmpresaProc_apd_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_apd() As AggregateParameter
            Get
                If _ObraProc_apd_W Is Nothing Then
                    _ObraProc_apd_W = TearOff.ObraProc_apd
                End If
                Return _ObraProc_apd_W
            End Get
        End Property

        Public ReadOnly Property NumProc_apd() As AggregateParameter
            Get
                If _NumProc_apd_W Is Nothing Then
                    _NumProc_apd_W = TearOff.NumProc_apd
                End If
                Return _NumProc_apd_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached accessors and the query's aggregate list together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Caches are cleared so the next read adds a fresh aggregate instead of returning one
            ' that was flushed.
            _Num_apd_W = Nothing
            _Empresa_apd_W = Nothing
            _Data_apd_W = Nothing
            _Tipo_apd_W = Nothing
            _ValContabil_apd_W = Nothing
            _ValDiferenca_apd_W = Nothing
            _UsrCad_apd_W = Nothing
            _DataCad_apd_W = Nothing
            _NumCimp_apd_W = Nothing
            _EmpresaProc_apd_W = Nothing
            _ObraProc_apd_W = Nothing
            _NumProc_apd_W = Nothing
            ' Also drops aggregates added straight through TearOff, which are not held in any
            ' cache slot.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' One slot per column, matching the accessor of the same name.
        ''' </summary>
        Private _Num_apd_W As AggregateParameter = Nothing
        Private _Empresa_apd_W As AggregateParameter = Nothing
        Private _Data_apd_W As AggregateParameter = Nothing
        Private _Tipo_apd_W As AggregateParameter = Nothing
        Private _ValContabil_apd_W As AggregateParameter = Nothing
        Private _ValDiferenca_apd_W As AggregateParameter = Nothing
        Private _UsrCad_apd_W As AggregateParameter = Nothing
        Private _DataCad_apd_W As AggregateParameter = Nothing
        Private _NumCimp_apd_W As AggregateParameter = Nothing
        Private _EmpresaProc_apd_W As AggregateParameter = Nothing
        Private _ObraProc_apd_W As AggregateParameter = Nothing
        Private _NumProc_apd_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The entity whose Query holds the aggregates.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins. Its conditions live in JoinConditions, keyed
    ''' by column text.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

#Region "TearOff's class"

        ''' <summary>
        ''' Built lazily from the wrapped JoinParameter. Since each JoinClause is new, each gets its
        ''' own tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off works on the JoinParameter directly, not on this wrapper, so
                    ' what it adds outlives the wrapper.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Despite its name, clause holds the JoinParameter whose JoinConditions are read and
            ''' extended.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the where tear-offs, this first looks up an existing condition by column
            ''' name. Repeated reads return one condition per column and never add a duplicate.
            ''' New conditions use Equal and carry the table name "ApuracaoDifAliqICMS".
            ''' </summary>
            Public ReadOnly Property Num_apd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' Looks the condition up by the bare column name "Num_apd". A condition stored
                    ' under another key for the same column is not found here.
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.Num_apd)) Then
                        where = _clause.JoinConditions(ColumnNames.Num_apd)
                    Else
                        ' Empty string and False and Nothing fill the middle arguments. The last
                        ' argument names this table, which AddJoinCondition on JoinClause leaves
                        ' as Nothing.
                        where = New JoinCondition(ColumnNames.Num_apd, Parameters.Num_apd, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoDifAliqICMS")
                        ' Stored on the shared JoinParameter, so the next read, from any wrapper,
                        ' finds it with ContainsKey.
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_apd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.Empresa_apd)) Then
                        where = _clause.JoinConditions(ColumnNames.Empresa_apd)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_apd, Parameters.Empresa_apd, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoDifAliqICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_apd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.Data_apd)) Then
                        where = _clause.JoinConditions(ColumnNames.Data_apd)
                    Else
                        where = New JoinCondition(ColumnNames.Data_apd, Parameters.Data_apd, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoDifAliqICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_apd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.Tipo_apd)) Then
                        where = _clause.JoinConditions(ColumnNames.Tipo_apd)
                    Else
                        where = New JoinCondition(ColumnNames.Tipo_apd, Parameters.Tipo_apd, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoDifAliqICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValContabil_apd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.ValContabil_apd)) Then
                        where = _clause.JoinConditions(ColumnNames.ValContabil_apd)
                    Else
                        where = New JoinCondition(ColumnNames.ValContabil_apd, Parameters.ValContabil_apd, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoDifAliqICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDiferenca_apd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.ValDiferenca_apd)) Then
                        where = _clause.JoinConditions(ColumnNames.ValDiferenca_apd)
                    Else
                        where = New JoinCondition(ColumnNames.ValDiferenca_apd, Parameters.ValDiferenca_apd, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoDifAliqICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_apd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_apd)) Then
                        where = _clause.JoinConditions(ColumnNames.UsrCad_apd)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_apd, Parameters.UsrCad_apd, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoDifAliqICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_apd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.DataCad_apd)) Then
                        where = _clause.JoinConditions(ColumnNames.DataCad_apd)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_apd, Parameters.DataCad_apd, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoDifAliqICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimp_apd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.NumCimp_apd)) Then
                        where = _clause.JoinConditions(ColumnNames.NumCimp_apd)
                    Else
                        where = New JoinCondition(ColumnNames.NumCimp_apd, Parameters.NumCimp_apd, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoDifAliqICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_apd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.EmpresaProc_apd)) Then
                        where = _clause.JoinConditions(ColumnNames.EmpresaProc_apd)
                    Else
                        where = New JoinCondition(ColumnNames.EmpresaProc_apd, Parameters.EmpresaProc_apd, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoDifAliqICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_apd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.ObraProc_apd)) Then
                        where = _clause.JoinConditions(ColumnNames.ObraProc_apd)
                    Else
                        where = New JoinCondition(ColumnNames.ObraProc_apd, Parameters.ObraProc_apd, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoDifAliqICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_apd() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.NumProc_apd)) Then
                        where = _clause.JoinConditions(ColumnNames.NumProc_apd)
                    Else
                        where = New JoinCondition(ColumnNames.NumProc_apd, Parameters.NumProc_apd, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoDifAliqICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter shared with the JoinClause that created this tear-off.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

#End Region

        ''' <summary>
        ''' The cache is per JoinClause instance. JoinsProxy.Item builds a new JoinClause on
        ''' each call, so this cache does not outlive that wrapper. The TearOff lookup still
        ''' returns the stored condition for the column.
        ''' </summary>
        Public ReadOnly Property Num_apd() As JoinCondition
            Get
                ' Cached per wrapper. Even without the cache, the TearOff lookup would return the
                ' same stored condition.
                If _Num_apd_J Is Nothing Then
                    _Num_apd_J = TearOff.Num_apd
                End If
                Return _Num_apd_J
            End Get
        End Property

        Public ReadOnly Property Empresa_apd() As JoinCondition
            Get
                If _Empresa_apd_J Is Nothing Then
                    _Empresa_apd_J = TearOff.Empresa_apd
                End If
                Return _Empresa_apd_J
            End Get
        End Property

        Public ReadOnly Property Data_apd() As JoinCondition
            Get
                If _Data_apd_J Is Nothing Then
                    _Data_apd_J = TearOff.Data_apd
                End If
                Return _Data_apd_J
            End Get
        End Property

        Public ReadOnly Property Tipo_apd() As JoinCondition
            Get
                If _Tipo_apd_J Is Nothing Then
                    _Tipo_apd_J = TearOff.Tipo_apd
                End If
                Return _Tipo_apd_J
            End Get
        End Property

        Public ReadOnly Property ValContabil_apd() As JoinCondition
            Get
                If _ValContabil_apd_J Is Nothing Then
                    _ValContabil_apd_J = TearOff.ValContabil_apd
                End If
                Return _ValContabil_apd_J
            End Get
        End Property

        Public ReadOnly Property ValDiferenca_apd() As JoinCondition
            Get
                If _ValDiferenca_apd_J Is Nothing Then
                    _ValDiferenca_apd_J = TearOff.ValDiferenca_apd
                End If
                Return _ValDiferenca_apd_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_apd() As JoinCondition
            Get
                If _UsrCad_apd_J Is Nothing Then
                    _UsrCad_apd_J = TearOff.UsrCad_apd
                End If
                Return _UsrCad_apd_J
            End Get
        End Property

        Public ReadOnly Property DataCad_apd() As JoinCondition
            Get
                If _DataCad_apd_J Is Nothing Then
                    _DataCad_apd_J = TearOff.DataCad_apd
                End If
                Return _DataCad_apd_J
            End Get
        End Property

        Public ReadOnly Property NumCimp_apd() As JoinCondition
            Get
                If _NumCimp_apd_J Is Nothing Then
                    _NumCimp_apd_J = TearOff.NumCimp_apd
                End If
                Return _NumCimp_apd_J
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_apd() As JoinCondition
            Get
                If _EmpresaProc_apd_J Is Nothing Then
                    _EmpresaProc_apd_J = TearOff.EmpresaProc_apd
                End If
                Return _EmpresaProc_apd_J
            End Get
        End Property

        Public ReadOnly Property ObraProc_apd() As JoinCondition
            Get
                If _ObraProc_apd_J Is Nothing Then
                    _ObraProc_apd_J = TearOff.ObraProc_apd
                End If
                Return _ObraProc_apd_J
            End Get
        End Property

        Public ReadOnly Property NumProc_apd() As JoinCondition
            Get
                If _NumProc_apd_J Is Nothing Then
                    _NumProc_apd_J = TearOff.NumProc_apd
                End If
                Return _NumProc_apd_J
            End Get
        End Property

#Region "JoinParameter"
        ''' <summary>
        ''' Result columns are kept on the shared JoinParameter, so they remain after this
        ''' wrapper is discarded.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Like AddResultColumn, this acts on the shared JoinParameter, so it affects every
            ' wrapper of that alias.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only this class and derived classes can clear a join's conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clears the shared dictionary first. The caches are cleared next so no accessor keeps
            ' returning a condition that is no longer stored.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_apd_J = Nothing
            Me._Empresa_apd_J = Nothing
            Me._Data_apd_J = Nothing
            Me._Tipo_apd_J = Nothing
            Me._ValContabil_apd_J = Nothing
            Me._ValDiferenca_apd_J = Nothing
            Me._UsrCad_apd_J = Nothing
            Me._DataCad_apd_J = Nothing
            Me._NumCimp_apd_J = Nothing
            Me._EmpresaProc_apd_J = Nothing
            Me._ObraProc_apd_J = Nothing
            Me._NumProc_apd_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a condition on ColumnParameter's column, qualified with another join's alias when
        ''' FromJoinClause is given. Operand defaults to Equal.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,
                                   ByVal ColumnParameter As UAUADODB.Parameter,
                                   Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim col As String
            If FromJoinClause Is Nothing Then
                ' Without a source join the key is the bare name: "@Empresa_apd" becomes
                ' "Empresa_apd", the same key the tear-offs look up.
                col = ColumnParameter.Name.Replace("@", "")
            Else
                ' With alias "A" the key becomes "[A].[Empresa_apd]". The tear-off lookups, which
                ' use "Empresa_apd", do not find conditions stored under this key.
                col = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            Dim join As JoinCondition
            ' A condition already stored under the same column text is returned as it stands,
            ' so a second call with that column does not replace it.
            If Me._joinparameter.JoinConditions.ContainsKey(col) Then
                join = Me._joinparameter.JoinConditions(col)
            Else
                ' The table-name argument is Nothing here, while the tear-offs pass
                ' "ApuracaoDifAliqICMS". The operand is whatever the caller chose.
                join = New JoinCondition(col, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If

            Return join
        End Function

        ''' <summary>
        ''' Wraps an existing JoinParameter. JoinsProxy.Item is the only caller in this class.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The single link to the shared join state. Everything else in JoinClause is a per-wrapper
        ''' cache.
        ''' </summary>
        Private _joinparameter As JoinParameter
#End Region

        ''' <summary>
        ''' Cache slots filled by the accessors above and cleared by ClearJoinConditions.
        ''' </summary>
        Private _Num_apd_J As JoinCondition = Nothing
        Private _Empresa_apd_J As JoinCondition = Nothing
        Private _Data_apd_J As JoinCondition = Nothing
        Private _Tipo_apd_J As JoinCondition = Nothing
        Private _ValContabil_apd_J As JoinCondition = Nothing
        Private _ValDiferenca_apd_J As JoinCondition = Nothing
        Private _UsrCad_apd_J As JoinCondition = Nothing
        Private _DataCad_apd_J As JoinCondition = Nothing
        Private _NumCimp_apd_J As JoinCondition = Nothing
        Private _EmpresaProc_apd_J As JoinCondition = Nothing
        Private _ObraProc_apd_J As JoinCondition = Nothing
        Private _NumProc_apd_J As JoinCondition = Nothing
    End Class

    ''' <summary>
    ''' The proxy is registered with Query only on first access, and later reads return that
    ''' same instance. Aliases added to it therefore stay visible to the query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' Checked for Nothing so Query.SetJoins is called at most once per entity, always with
            ' the proxy that later reads return.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Hands the proxy to Query, so joins added to the proxy are the ones Query sees.
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Item below uses Shadows, not Overrides. Code holding the object as ListJoinsParameter gets
    ''' the base Item and a raw JoinParameter, while code holding a JoinsProxy gets a JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers must check the result before
        ''' reading condition properties. For a known alias it wraps the stored JoinParameter in
        ''' a new JoinClause on every call.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get

                ' Contains is checked first, so an unknown alias returns Nothing instead of
                ' calling the base indexer.
                If Me.Contains(JoinedAlias) Then
                    ' A fresh wrapper each time. Its caches start empty, but the conditions and
                    ' result columns it reaches are the stored ones.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property

    End Class

    ''' <summary>
    ''' Filled on first read of Joins and kept for the entity's life.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

End Class
