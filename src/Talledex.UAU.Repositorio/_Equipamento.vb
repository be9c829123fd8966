' Maps one table onto a SqlClientEntity subclass, keeping column values in per-column Field slots
' that the typed and text accessors read and write through GetField. Rows move between the entity
' and an EquipamentoInfo object in two ways: AddNew with an info object upserts into the loaded
' rows, and GetInfoData copies the current row out. The insert, update and delete commands are
' assembled here from the fixed parameter order in CreateParameters and from GetWherePrimaryKey,
' while loading, searching and the final writes are left to base-class methods. The nested
' ColumnNames, Parameters and EquipamentoColumnNames classes hold the names every other part
' depends on, so they must change together. Where, Aggregate and Joins hand out builders whose
' cached properties and reset methods register and clear entries on the entity's Query.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.Exceptions

''' <summary>
''' Abstract data-access base for the Equipamento table. It holds typed and text accessors for
''' each column, builds the insert, update and delete commands, and exposes builders for filter,
''' aggregate and join queries.
''' </summary>
Public MustInherit Class _Equipamento
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is the table name placed in every statement built here and passed when where
    ''' conditions are registered.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "Equipamento"
    End Sub

    ''' <summary>
    ''' Forwards to the base only. The overload that takes an info object also fills the
    ''' columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' Nothing is copied into the new row here, so its columns stay as the base class creates
        ' them until the accessors set them.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no filter and returns the result of LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Unlike LoadByPrimaryKey and the command builders, this statement does not put the table
        ' name in brackets. No parameter collection is passed, so the one-argument LoadFromSql
        ' overload runs the plain statement.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads the row whose NumPat_Equ equals the argument and returns LoadFromSql's result. One
    ''' ListDictionary has two roles: CriaDeclaracaoParametros turns it into the text placed before
    ''' the SELECT, and LoadFromSql receives it together with that text, so parameter names and
    ''' values come from the same entries. The method is Overridable, so a subclass can supply its
    ''' own lookup.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumPat_Equ As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim strColumnValuePrimaryKey As String = ""

        ' The dictionary key is a new Parameter object named "@NumPat_Equ" and the value is the
        ' integer argument. One entry is enough because GetPrimaryKeyFields lists only this
        ' column. A key with more columns would need one entry per column here and in
        ' GetDeleteCommand.
        parameters.Add(_Equipamento.Parameters.NumPat_Equ, NumPat_Equ)

        Dim sqlParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' At this point strColumnValuePrimaryKey is still empty, so the statement ends in
        ' "WHERE ". The key predicate is appended two lines below, after GetWherePrimaryKey
        ' runs. Keep that order, or the SQL loses its condition. The declaration block from
        ' CriaDeclaracaoParametros comes first, so the declared parameter and the SELECT go
        ' out as one batch.
        Dim sql As String = sqlParameters + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strColumnValuePrimaryKey

        strColumnValuePrimaryKey = Me.GetWherePrimaryKey()

        sql += strColumnValuePrimaryKey

        ' The dictionary passed here is the one the declaration block was built from, so the text
        ' and the supplied values cannot disagree about which parameters exist.
        Return MyBase.LoadFromSql(sql, parameters)
    End Function

    ''' <summary>
    ''' Filled on the first ColumnNamesCOM call and reused after that. The object holds no state of
    ''' its own, because each of its properties returns a ColumnNames constant, so one instance
    ''' serves every caller.
    ''' </summary>
    Private _qy As EquipamentoColumnNames
    ''' <summary>
    ''' ColumnNames is hidden from COM. This returns one lazily created COM-visible object that
    ''' exposes the same names as read-only properties.
    ''' </summary>
    Public Function ColumnNamesCOM() As EquipamentoColumnNames
        If _qy Is Nothing Then _qy = New EquipamentoColumnNames
        Return _qy
    End Function

    ''' <summary>
    ''' One Field slot per column. Each accessor passes its slot to GetField together with a
    ''' column name string, and that string must equal the ColumnNames constant for the column.
    ''' </summary>
    Private Class MyFields
        Public Property NumPat_Equ As UAUADODB.Field
        Public Property TipoControle_Equ As UAUADODB.Field
        Public Property DataAlt_Equ As UAUADODB.Field
        Public Property UsrAlt_Equ As UAUADODB.Field
        Public Property Anexo_Equ As UAUADODB.Field
        Public Property AnoFab_Equ As UAUADODB.Field
        Public Property ModFab_Equ As UAUADODB.Field
        Public Property Placa_Equ As UAUADODB.Field
        Public Property NumSerieChassi_Equ As UAUADODB.Field
        Public Property Renavan_Equ As UAUADODB.Field
        Public Property CodCatEqu_Equ As UAUADODB.Field
        Public Property CodCorEqu_Equ As UAUADODB.Field
        Public Property CapacTanque_Equ As UAUADODB.Field
    End Class
    ''' <summary>
    ''' Created with the entity, so each instance has its own thirteen slots. Nothing in this class
    ''' assigns the slots directly. Each accessor passes its slot to GetField together with the
    ''' column name.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' The typed accessors read and write the column directly. For null-aware access use the s_
    ''' counterparts, which map NULL to an empty string.
    ''' </summary>
    Public Overridable Property NumPat_Equ As Integer
        Get
            ' The literal "NumPat_Equ" passed to GetField must stay equal to
            ' ColumnNames.NumPat_Equ and to the string in GetPrimaryKeyFields, because
            ' IsColumnNull and the key lookup refer to this column by that text.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPat_Equ, "NumPat_Equ"))
        End Get
        Set(ByVal Value As Integer)
            ' The key and TipoControle_Equ are the two columns that AddNew with an info object and
            ' GetInfoData copy without a null check. The eleven columns after them go through
            ' IsColumnNull first.
            MyBase.SetInteger(MyBase.GetField(fields.NumPat_Equ, "NumPat_Equ"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column, sent as a Bit parameter.
    ''' </summary>
    Public Overridable Property TipoControle_Equ As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.TipoControle_Equ, "TipoControle_Equ"))
        End Get
        Set(ByVal Value As Boolean)
            ' A Boolean has no null state, so this setter can only store True or False. An empty
            ' string given to s_TipoControle_Equ is how this column is set to NULL.
            MyBase.SetBoolean(MyBase.GetField(fields.TipoControle_Equ, "TipoControle_Equ"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_Equ As DateTime
        Get
            ' GetDateTime is called with no null test. Code that may meet a null date checks
            ' IsColumnNull first, as GetInfoData does, or reads s_DataAlt_Equ, which returns
            ' String.Empty for null.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Equ, "DataAlt_Equ"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Equ, "DataAlt_Equ"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_Equ As String
        Get
            ' Values written here go out through a VarChar parameter declared with size 8 in
            ' Parameters.UsrAlt_Equ. This setter passes the string on at whatever length it has.
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Equ, "UsrAlt_Equ"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_Equ, "UsrAlt_Equ"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Typed as Byte, so only 0 to 255 can be assigned. The parameter is declared as TinyInt.
    ''' </summary>
    Public Overridable Property Anexo_Equ As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexo_Equ, "Anexo_Equ"))
        End Get
        Set(ByVal Value As Byte)
            ' Only 0 to 255 fit the Byte type, so a value such as 256 cannot be stored through
            ' this property. The conversion to Byte happens in the caller before SetByte is
            ' reached.
            MyBase.SetByte(MyBase.GetField(fields.Anexo_Equ, "Anexo_Equ"), Value)
        End Set
    End Property

    Public Overridable Property AnoFab_Equ As Double
        Get
            ' The setter passes the Double on unchanged, so a fractional value such as 2010.5
            ' reaches SetDouble as it is. No rounding to a whole number is done in this class.
            Return MyBase.GetDouble(MyBase.GetField(fields.AnoFab_Equ, "AnoFab_Equ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.AnoFab_Equ, "AnoFab_Equ"), Value)
        End Set
    End Property

    Public Overridable Property ModFab_Equ As Double
        Get
            ' Same type, same get and set calls and same parameter shape as AnoFab_Equ, so mixing
            ' the two up still compiles. Only the column name string tells them apart.
            Return MyBase.GetDouble(MyBase.GetField(fields.ModFab_Equ, "ModFab_Equ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ModFab_Equ, "ModFab_Equ"), Value)
        End Set
    End Property

    Public Overridable Property Placa_Equ As String
        Get
            ' The write command declares this value as VarChar with size 8, the same size as
            ' UsrAlt_Equ.
            Return MyBase.GetString(MyBase.GetField(fields.Placa_Equ, "Placa_Equ"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Placa_Equ, "Placa_Equ"), Value)
        End Set
    End Property

    Public Overridable Property NumSerieChassi_Equ As String
        Get
            ' Declared as VarChar with size 30 in Parameters.NumSerieChassi_Equ, the largest size
            ' among the four text columns.
            Return MyBase.GetString(MyBase.GetField(fields.NumSerieChassi_Equ, "NumSerieChassi_Equ"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NumSerieChassi_Equ, "NumSerieChassi_Equ"), Value)
        End Set
    End Property

    Public Overridable Property Renavan_Equ As String
        Get
            ' Declared as VarChar with size 20 in Parameters.Renavan_Equ.
            Return MyBase.GetString(MyBase.GetField(fields.Renavan_Equ, "Renavan_Equ"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Renavan_Equ, "Renavan_Equ"), Value)
        End Set
    End Property

    Public Overridable Property CodCatEqu_Equ As Integer
        Get
            ' Integer column with no range check in this class, so any Integer value is handed to
            ' SetInteger. It uses the same Int parameter shape as the key and CodCorEqu_Equ.
            Return MyBase.GetInteger(MyBase.GetField(fields.CodCatEqu_Equ, "CodCatEqu_Equ"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodCatEqu_Equ, "CodCatEqu_Equ"), Value)
        End Set
    End Property

    Public Overridable Property CodCorEqu_Equ As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodCorEqu_Equ, "CodCorEqu_Equ"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodCorEqu_Equ, "CodCorEqu_Equ"), Value)
        End Set
    End Property

    Public Overridable Property CapacTanque_Equ As Double
        Get
            ' The parameter for this column is built with the numeric arguments 18 and 6, while
            ' AnoFab_Equ and ModFab_Equ use 4 and 0. This is therefore the only Double column
            ' whose parameter has a non-zero second argument.
            Return MyBase.GetDouble(MyBase.GetField(fields.CapacTanque_Equ, "CapacTanque_Equ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.CapacTanque_Equ, "CapacTanque_Equ"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text accessor. A null column reads as String.Empty, and setting String.Empty stores
    ''' NULL. For text columns an empty string cannot be told apart from NULL through these
    ''' accessors. Any other value is converted by the matching SetXAsString call and then
    ''' written through the typed property, so both paths share one write route.
    ''' </summary>
    Public Overridable Property s_NumPat_Equ As String
        Get
            ' The null test comes before the read, so a null key comes back as String.Empty
            ' without going through GetIntegerAsString.
            If MyBase.IsColumnNull(ColumnNames.NumPat_Equ) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPat_Equ, "NumPat_Equ"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic a Nothing string compares equal to String.Empty, so assigning
            ' Nothing here also stores NULL instead of reaching the conversion below.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumPat_Equ)
            Else
                ' Non-empty text is converted by SetIntegerAsString and then stored through the
                ' typed setter. Any check added to the NumPat_Equ setter therefore also applies to
                ' text input.
                NumPat_Equ = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_TipoControle_Equ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoControle_Equ) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoControle_Equ, "TipoControle_Equ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoControle_Equ)
            Else
                ' After conversion the value goes through the typed setter, which can only hold
                ' True or False. Only the empty-string branch above produces a NULL for this
                ' column.
                TipoControle_Equ = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataAlt_Equ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_Equ) Then
                Return String.Empty
            Else
                ' Reading a date as text and writing that text back keeps the value only if
                ' SetDateTimeAsString accepts the format that GetDateTimeAsString produces.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Equ, "DataAlt_Equ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_Equ)
            Else
                DataAlt_Equ = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrAlt_Equ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_Equ) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Equ, "UsrAlt_Equ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_Equ)
            Else
                ' SetStringAsString stands between the text and the typed setter even for string
                ' columns, so text and numeric columns follow the same two-step write.
                UsrAlt_Equ = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Anexo_Equ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexo_Equ) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexo_Equ, "Anexo_Equ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexo_Equ)
            Else
                ' The converted value is assigned to a Byte property, so text naming a number
                ' above 255 cannot be stored through this accessor either.
                Anexo_Equ = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_AnoFab_Equ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AnoFab_Equ) Then
                Return String.Empty
            Else
                ' GetDoubleAsString and SetDoubleAsString also serve ModFab_Equ and
                ' CapacTanque_Equ, so a change to how doubles are formatted or parsed affects all
                ' three columns.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.AnoFab_Equ, "AnoFab_Equ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AnoFab_Equ)
            Else
                AnoFab_Equ = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_ModFab_Equ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ModFab_Equ) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ModFab_Equ, "ModFab_Equ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ModFab_Equ)
            Else
                ModFab_Equ = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Placa_Equ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Placa_Equ) Then
                Return String.Empty
            Else
                ' Writing String.Empty stores NULL, so through this accessor an empty value for
                ' this column can only be saved as NULL.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Placa_Equ, "Placa_Equ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Placa_Equ)
            Else
                Placa_Equ = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumSerieChassi_Equ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumSerieChassi_Equ) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NumSerieChassi_Equ, "NumSerieChassi_Equ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumSerieChassi_Equ)
            Else
                NumSerieChassi_Equ = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Renavan_Equ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Renavan_Equ) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Renavan_Equ, "Renavan_Equ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Renavan_Equ)
            Else
                Renavan_Equ = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodCatEqu_Equ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodCatEqu_Equ) Then
                Return String.Empty
            Else
                ' Uses the same Integer conversions as s_NumPat_Equ and s_CodCorEqu_Equ.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodCatEqu_Equ, "CodCatEqu_Equ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodCatEqu_Equ)
            Else
                CodCatEqu_Equ = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodCorEqu_Equ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodCorEqu_Equ) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodCorEqu_Equ, "CodCorEqu_Equ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodCorEqu_Equ)
            Else
                CodCorEqu_Equ = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CapacTanque_Equ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CapacTanque_Equ) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.CapacTanque_Equ, "CapacTanque_Equ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CapacTanque_Equ)
            Else
                ' Last of the thirteen text accessors. They follow the column order of
                ' CreateParameters, which makes a missing accessor easy to spot when a column is
                ' added.
                CapacTanque_Equ = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' One WhereClause per entity. Conditions accumulate on the entity's query until
    ''' WhereClauseReset runs.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Built on first read with Me as the entity, so the clause reaches this entity's Query
            ' and QuerySource. Later reads return the same object, so its cached condition objects
            ' last until WhereClauseReset.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' One AggregateClause per entity. Aggregates accumulate on the entity's query until
    ''' AggregateClauseReset runs.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Same lazy pattern as Where. The clause reaches this entity's Query and adds entries
            ' to its aggregate list.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds the INSERT from the parameter collection instead of a fixed string. With the thirteen
    ''' parameters from CreateParameters, the column list runs from [NumPat_Equ] to
    ''' [CapacTanque_Equ] and VALUES holds thirteen "?" markers. This method sets no parameter
    ''' values; it only fixes the names, the order and the text.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strSQLPar As New Text.StringBuilder
        Dim strSQLVal As New Text.StringBuilder
        ' adCmdText makes the provider treat CommandText as an SQL statement, not as a stored
        ' procedure or table name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        For Each param As UAUADODB.Parameter In cmd.Parameters
            strSQLPar.Append("[")
            ' The column name is the parameter name with "@" removed. Every name in Parameters
            ' must therefore be "@" followed by the exact column name, or the INSERT targets a
            ' column that does not exist.
            strSQLPar.Append(param.Name.Replace("@", ""))
            strSQLPar.Append("],")
            strSQLVal.Append("?,")
        Next
        ' VALUES uses positional "?" markers, so the Nth bracketed column is bound to the Nth
        ' parameter. Only the order set in CreateParameters ties names to values. Both
        ' builders end in a trailing comma, which ToString(0, Length - 1) cuts off. For
        ' example, "[NumPat_Equ],[TipoControle_Equ]," becomes
        ' "[NumPat_Equ],[TipoControle_Equ]". CreateParameters always appends thirteen
        ' parameters, so neither builder is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                         Me.QuerySource, _
                                         strSQLPar.ToString(0, strSQLPar.Length - 1), _
                                         strSQLVal.ToString(0, strSQLVal.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' GetSQLUpdate receives the full collection, so the key parameter sits alongside the
    ''' twelve data columns.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The declaration block and the DELETE go into one
    ''' command text, with the declaration first.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSQL As New Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        'Cria parâmetros para executar o SQL
        cmd.Parameters.Append(_Equipamento.Parameters.NumPat_Equ)

        ' The command object itself is passed here, while LoadByPrimaryKey passes a
        ' ListDictionary. Both calls yield the declaration text that the statement is then
        ' appended to.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The predicate comes from GetWherePrimaryKey, the same call LoadByPrimaryKey uses, so
        ' loading and deleting match the key in the same way.
        cmd.CommandText += _
            "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' This order fixes the positions used by the insert placeholders and by the collection
    ''' handed to GetSQLUpdate. To add a column, add one line here plus the matching entries in
    ''' Parameters, ColumnNames, EquipamentoColumnNames, MyFields and both accessor groups.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' The key comes first, so the INSERT column list opens with [NumPat_Equ] and the first "?"
        ' is bound to this parameter.
        cmd.Parameters.Append(_Equipamento.Parameters.NumPat_Equ)
        cmd.Parameters.Append(_Equipamento.Parameters.TipoControle_Equ)
        cmd.Parameters.Append(_Equipamento.Parameters.DataAlt_Equ)
        cmd.Parameters.Append(_Equipamento.Parameters.UsrAlt_Equ)
        cmd.Parameters.Append(_Equipamento.Parameters.Anexo_Equ)
        cmd.Parameters.Append(_Equipamento.Parameters.AnoFab_Equ)
        cmd.Parameters.Append(_Equipamento.Parameters.ModFab_Equ)
        cmd.Parameters.Append(_Equipamento.Parameters.Placa_Equ)
        cmd.Parameters.Append(_Equipamento.Parameters.NumSerieChassi_Equ)
        cmd.Parameters.Append(_Equipamento.Parameters.Renavan_Equ)
        cmd.Parameters.Append(_Equipamento.Parameters.CodCatEqu_Equ)
        cmd.Parameters.Append(_Equipamento.Parameters.CodCorEqu_Equ)
        cmd.Parameters.Append(_Equipamento.Parameters.CapacTanque_Equ)
    End Sub

    ''' <summary>
    ''' Single-column key. The load and delete commands also append only the NumPat_Equ
    ''' parameter, so a change to the key must update them as well.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The string must equal ColumnNames.NumPat_Equ and the name of Parameters.NumPat_Equ
        ' without "@", since loading, deleting and the key search all refer to this one column.
        Dim pkFields As String() = {"NumPat_Equ"}
        Return pkFields
    End Function

    ''' <summary>
    ''' Positions the cursor on a zero-based row by rewinding and stepping forward, so the cost
    ''' grows with the index. With RowCount 3, Item(1) makes one MoveNext and lands on the
    ''' second row, and Item(-2) rewinds to the first row. Item(7) makes two MoveNext calls from
    ''' the first row, to the last row. With no rows loaded, only Rewind runs.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim I As Integer
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' Using RowCount - 2 as the upper bound gives RowCount - 1 steps, which ends on the
            ' last row. With RowCount 1 the range 0 To -1 is empty, so the cursor stays on the
            ' only row.
            For I = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Using Index - 1 as the upper bound gives exactly Index steps. Index 2 steps twice
            ' from the first row and lands on the third.
            For I = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created and passed to SetJoins only on first access. Later reads return the
    ''' instance already handed to the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs once, with the first proxy. No member of this class clears _joins,
                ' so the query keeps this proxy for the life of the entity.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' AddNew with an info object, Insert and Alter all call this first. An exception here
    ''' stops the write before any row is changed. Catch with a bare Throw rethrows the same
    ''' exception with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEquipamentoInfo As EquipamentoInfo)
        Try
            ValidaDadosNotNull(objEquipamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumPat_Equ As Integer)
    End Sub

    ''' <summary>
    ''' Problems are collected into one message, and ExceptionValoresInvalidos is thrown only
    ''' when the message is non-empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEquipamentoInfo As EquipamentoInfo)
        Dim MsgCamposValidacao As String = ""
        Try
            If MsgCamposValidacao <> "" Then
                Throw New ExceptionValoresInvalidos("", MsgCamposValidacao)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as an upsert into the loaded rows. When rows are loaded, the key is searched
    ''' first: a match is overwritten in place, and no match adds a new row. With an empty set a
    ''' new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEquipamentoInfo As EquipamentoInfo)
        Try
            ' Validation runs before the cursor moves, so a failure leaves the current row and the
            ' row count as they were.
            ValidaDados(objEquipamentoInfo)

            ' FindByPrimaryKey runs only when rows exist, so an empty set never searches.
            If MyBase.RowCount <> 0 Then
                ' The search is given the whole info object. Afterwards, EOF on DefaultView means
                ' that no loaded row carries this key.
                MyBase.FindByPrimaryKey(objEquipamentoInfo)
                If Me.DefaultView.EOF Then
                    ' When a match is found, no row is added, and the assignments below overwrite
                    ' the matched row in place.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key and TipoControle_Equ are copied without a null check. Every other column
            ' carries its null state across, so a null in the info object becomes a null
            ' column here rather than the type's default value.
            Me.NumPat_Equ = objEquipamentoInfo.NumPat_Equ
            Me.TipoControle_Equ = objEquipamentoInfo.TipoControle_Equ
            ' The null test uses the info object's ColumnNames, and the same name is handed to
            ' this entity's SetColumnNull, so the info type's column names must match this class's
            ' constants.
            If (objEquipamentoInfo.IsColumnNull(objEquipamentoInfo.ColumnNames.DataAlt_Equ)) Then
                MyBase.SetColumnNull(objEquipamentoInfo.ColumnNames.DataAlt_Equ)
            Else
                Me.DataAlt_Equ = objEquipamentoInfo.DataAlt_Equ
            End If
            If (objEquipamentoInfo.IsColumnNull(objEquipamentoInfo.ColumnNames.UsrAlt_Equ)) Then
                MyBase.SetColumnNull(objEquipamentoInfo.ColumnNames.UsrAlt_Equ)
            Else
                Me.UsrAlt_Equ = objEquipamentoInfo.UsrAlt_Equ
            End If
            If (objEquipamentoInfo.IsColumnNull(objEquipamentoInfo.ColumnNames.Anexo_Equ)) Then
                MyBase.SetColumnNull(objEquipamentoInfo.ColumnNames.Anexo_Equ)
            Else
                Me.Anexo_Equ = objEquipamentoInfo.Anexo_Equ
            End If
            If (objEquipamentoInfo.IsColumnNull(objEquipamentoInfo.ColumnNames.AnoFab_Equ)) Then
                MyBase.SetColumnNull(objEquipamentoInfo.ColumnNames.AnoFab_Equ)
            Else
                Me.AnoFab_Equ = objEquipamentoInfo.AnoFab_Equ
            End If
            If (objEquipamentoInfo.IsColumnNull(objEquipamentoInfo.ColumnNames.ModFab_Equ)) Then
                MyBase.SetColumnNull(objEquipamentoInfo.ColumnNames.ModFab_Equ)
            Else
                Me.ModFab_Equ = objEquipamentoInfo.ModFab_Equ
            End If
            If (objEquipamentoInfo.IsColumnNull(objEquipamentoInfo.ColumnNames.Placa_Equ)) Then
                MyBase.SetColumnNull(objEquipamentoInfo.ColumnNames.Placa_Equ)
            Else
                Me.Placa_Equ = objEquipamentoInfo.Placa_Equ
            End If
            If (objEquipamentoInfo.IsColumnNull(objEquipamentoInfo.ColumnNames.NumSerieChassi_Equ)) Then
                MyBase.SetColumnNull(objEquipamentoInfo.ColumnNames.NumSerieChassi_Equ)
            Else
                Me.NumSerieChassi_Equ = objEquipamentoInfo.NumSerieChassi_Equ
            End If
            If (objEquipamentoInfo.IsColumnNull(objEquipamentoInfo.ColumnNames.Renavan_Equ)) Then
                MyBase.SetColumnNull(objEquipamentoInfo.ColumnNames.Renavan_Equ)
            Else
                Me.Renavan_Equ = objEquipamentoInfo.Renavan_Equ
            End If
            If (objEquipamentoInfo.IsColumnNull(objEquipamentoInfo.ColumnNames.CodCatEqu_Equ)) Then
                MyBase.SetColumnNull(objEquipamentoInfo.ColumnNames.CodCatEqu_Equ)
            Else
                Me.CodCatEqu_Equ = objEquipamentoInfo.CodCatEqu_Equ
            End If
            If (objEquipamentoInfo.IsColumnNull(objEquipamentoInfo.ColumnNames.CodCorEqu_Equ)) Then
                MyBase.SetColumnNull(objEquipamentoInfo.ColumnNames.CodCorEqu_Equ)
            Else
                Me.CodCorEqu_Equ = objEquipamentoInfo.CodCorEqu_Equ
            End If
            If (objEquipamentoInfo.IsColumnNull(objEquipamentoInfo.ColumnNames.CapacTanque_Equ)) Then
                MyBase.SetColumnNull(objEquipamentoInfo.ColumnNames.CapacTanque_Equ)
            Else
                Me.CapacTanque_Equ = objEquipamentoInfo.CapacTanque_Equ
            End If

        Catch ex As Exception
            ' Earlier assignments are not undone before the rethrow, so columns copied before a
            ' failing one keep their new values in the row.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so invalid data never reaches it.
    ''' </summary>
    Public Sub Insert(ByVal objEquipamentoInfo As EquipamentoInfo)
        Try
            ValidaDados(objEquipamentoInfo)
            ' The info object goes straight to MyBase.Insert. Unlike AddNew, this method copies
            ' nothing into the loaded rows itself.
            MyBase.Insert(objEquipamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base update, as in Insert.
    ''' </summary>
    Public Sub Alter(ByVal objEquipamentoInfo As EquipamentoInfo)
        Try
            ValidaDados(objEquipamentoInfo)
            ' As with Insert, the info object is handed to the base method unchanged once
            ' validation has passed.
            MyBase.Alter(objEquipamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in an info object with no other field set and delegates to the overload
    ''' below.
    ''' </summary>
    Public Sub Delete(ByVal NumPat_Equ As Integer)
        Try
            ValidaDELETE(NumPat_Equ)

            ' Only the key is set. The other overload reads NumPat_Equ from this object and passes
            ' the whole object on to MyBase.Delete.
            Dim objEquipamentoInfo = New EquipamentoInfo()
            objEquipamentoInfo.NumPat_Equ = NumPat_Equ

            ' The called overload runs ValidaDELETE again with the same key, so on this path the
            ' check happens twice.
            Delete(objEquipamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base delete, the same key is located among the loaded rows and removed there
    ''' too. This keeps the in-memory set matching the table. When nothing is loaded, it returns
    ''' straight after the base delete.
    ''' </summary>
    Public Sub Delete(ByVal objEquipamentoInfo As EquipamentoInfo)
        Dim objEquipamento = New Equipamento()
        Try
            ValidaDELETE(objEquipamentoInfo.NumPat_Equ)

            ' The base delete runs before any in-memory change, so if it throws, the loaded rows,
            ' the cursor and the filter are left untouched.
            MyBase.Delete(objEquipamentoInfo)

            ' With nothing loaded there is nothing to remove, and returning here also skips the
            ' save and restore pair below.
            If MyBase.RowCount = 0 Then
                Exit Sub
            End If

            ' FindByPrimaryKey moves the cursor and filter, so both are saved before the
            ' search and put back after it. The caller keeps its current row and filter.
            MyBase.ArmazenarPosicaoEFiltro()

            Dim objEquipamentoInfoRefresher = New EquipamentoInfo
            ' The lookup object carries only the key taken from the caller's object.
            objEquipamentoInfoRefresher.NumPat_Equ = objEquipamentoInfo.NumPat_Equ

            MyBase.FindByPrimaryKey(objEquipamentoInfoRefresher)

            If Not Me.DefaultView.EOF Then
                ' Both calls use adAffectCurrent, so only the row just found is removed and
                ' accepted. Pending changes on other rows stay as they were.
                Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            ' The saved row and filter are put back whether or not the key was found among the
            ' loaded rows.
            MyBase.RestaurarPosicaoFiltro()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. The AndAlso test skips copying when the
    ''' view is at BOF or EOF, where there is no current row; the caller then gets an info
    ''' object with default values. A null column leaves the matching info field unset.
    ''' </summary>
    Public Function GetInfoData() As EquipamentoInfo
        ' A new object is returned on every call. Changing it does not touch the entity's row
        ' until it is passed back through AddNew, Insert or Alter.
        Dim objEquipamento = New EquipamentoInfo()

        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' When a row is current, the key and TipoControle_Equ are copied without a null test.
            ' The other eleven columns are copied only when IsColumnNull is false.
            objEquipamento.NumPat_Equ = Me.NumPat_Equ
            objEquipamento.TipoControle_Equ = Me.TipoControle_Equ
            If Not MyBase.IsColumnNull(ColumnNames.DataAlt_Equ) Then
                objEquipamento.DataAlt_Equ = Me.DataAlt_Equ
            End If
            If Not MyBase.IsColumnNull(ColumnNames.UsrAlt_Equ) Then
                objEquipamento.UsrAlt_Equ = Me.UsrAlt_Equ
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Anexo_Equ) Then
                objEquipamento.Anexo_Equ = Me.Anexo_Equ
            End If
            If Not MyBase.IsColumnNull(ColumnNames.AnoFab_Equ) Then
                objEquipamento.AnoFab_Equ = Me.AnoFab_Equ
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ModFab_Equ) Then
                objEquipamento.ModFab_Equ = Me.ModFab_Equ
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Placa_Equ) Then
                objEquipamento.Placa_Equ = Me.Placa_Equ
            End If
            If Not MyBase.IsColumnNull(ColumnNames.NumSerieChassi_Equ) Then
                objEquipamento.NumSerieChassi_Equ = Me.NumSerieChassi_Equ
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Renavan_Equ) Then
                objEquipamento.Renavan_Equ = Me.Renavan_Equ
            End If
            If Not MyBase.IsColumnNull(ColumnNames.CodCatEqu_Equ) Then
                objEquipamento.CodCatEqu_Equ = Me.CodCatEqu_Equ
            End If
            If Not MyBase.IsColumnNull(ColumnNames.CodCorEqu_Equ) Then
                objEquipamento.CodCorEqu_Equ = Me.CodCorEqu_Equ
            End If
            If Not MyBase.IsColumnNull(ColumnNames.CapacTanque_Equ) Then
                objEquipamento.CapacTanque_Equ = Me.CapacTanque_Equ
            End If
        End If

        Return objEquipamento
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each property calls the factory on every read, so every command and every where,
    ''' aggregate or join entry gets its own parameter object. The name is always "@" plus the
    ''' column name, which GetInsertCommand and AddJoinCondition rely on when they strip the
    ''' "@".
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property NumPat_Equ As UAUADODB.Parameter
            Get
                ' Used by CreateParameters, GetDeleteCommand, LoadByPrimaryKey and the NumPat_Equ
                ' where, aggregate and join entries. Each of them receives its own object from
                ' this call.
                Return UAUADODBUtil.CriaADODBAParameter("@NumPat_Equ", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoControle_Equ As UAUADODB.Parameter
            Get
                ' Bit matches the Boolean accessor. The where, aggregate and join entries for this
                ' column carry the same type.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoControle_Equ", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_Equ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Equ", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_Equ As UAUADODB.Parameter
            Get
                ' Keep the VarChar sizes here, for this column, Placa_Equ, NumSerieChassi_Equ
                ' and Renavan_Equ, in step with the table's column definitions when either
                ' changes.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Equ", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property Anexo_Equ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexo_Equ", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AnoFab_Equ As UAUADODB.Parameter
            Get
                ' This parameter, ModFab_Equ and CapacTanque_Equ use the DataTypeEnum overload
                ' with two numeric arguments. The others use the SqlDbType overload with one
                ' size.
                Return UAUADODBUtil.CriaADODBAParameter("@AnoFab_Equ", UAUADODB.DataTypeEnum.adDouble, 4, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ModFab_Equ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ModFab_Equ", UAUADODB.DataTypeEnum.adDouble, 4, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Placa_Equ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Placa_Equ", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property NumSerieChassi_Equ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSerieChassi_Equ", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property Renavan_Equ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Renavan_Equ", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property CodCatEqu_Equ As UAUADODB.Parameter
            Get
                ' Int, the same shape as the key and CodCorEqu_Equ parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@CodCatEqu_Equ", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodCorEqu_Equ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCorEqu_Equ", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CapacTanque_Equ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapacTanque_Equ", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Every property forwards a ColumnNames constant, so the two lists cannot differ in value.
    ''' They can differ in membership, so add a property here whenever a constant is added.
    ''' </summary>
    <ComClass()>
    Public Class EquipamentoColumnNames

        ''' <summary>
        ''' Property names equal the constant names, so COM clients and .NET code use the same
        ''' identifier for a column.
        ''' </summary>
        Public ReadOnly Property NumPat_Equ As String
            Get
                Return ColumnNames.NumPat_Equ
            End Get
        End Property
        Public ReadOnly Property TipoControle_Equ As String
            Get
                Return ColumnNames.TipoControle_Equ
            End Get
        End Property
        Public ReadOnly Property DataAlt_Equ As String
            Get
                Return ColumnNames.DataAlt_Equ
            End Get
        End Property
        Public ReadOnly Property UsrAlt_Equ As String
            Get
                Return ColumnNames.UsrAlt_Equ
            End Get
        End Property
        Public ReadOnly Property Anexo_Equ As String
            Get
                Return ColumnNames.Anexo_Equ
            End Get
        End Property
        Public ReadOnly Property AnoFab_Equ As String
            Get
                Return ColumnNames.AnoFab_Equ
            End Get
        End Property
        Public ReadOnly Property ModFab_Equ As String
            Get
                Return ColumnNames.ModFab_Equ
            End Get
        End Property
        Public ReadOnly Property Placa_Equ As String
            Get
                Return ColumnNames.Placa_Equ
            End Get
        End Property
        Public ReadOnly Property NumSerieChassi_Equ As String
            Get
                Return ColumnNames.NumSerieChassi_Equ
            End Get
        End Property
        Public ReadOnly Property Renavan_Equ As String
            Get
                Return ColumnNames.Renavan_Equ
            End Get
        End Property
        Public ReadOnly Property CodCatEqu_Equ As String
            Get
                Return ColumnNames.CodCatEqu_Equ
            End Get
        End Property
        Public ReadOnly Property CodCorEqu_Equ As String
            Get
                Return ColumnNames.CodCorEqu_Equ
            End Get
        End Property
        Public ReadOnly Property CapacTanque_Equ As String
            Get
                Return ColumnNames.CapacTanque_Equ
            End Get
        End Property
    End Class

#Region "ColumnNames"
    <ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Each value equals its identifier. The GetField literals, the parameter names without
        ''' "@", GetPrimaryKeyFields and the JoinConditions keys all rely on these exact texts.
        ''' </summary>
        Public Const NumPat_Equ As String = "NumPat_Equ"
        Public Const TipoControle_Equ As String = "TipoControle_Equ"
        Public Const DataAlt_Equ As String = "DataAlt_Equ"
        Public Const UsrAlt_Equ As String = "UsrAlt_Equ"
        Public Const Anexo_Equ As String = "Anexo_Equ"
        Public Const AnoFab_Equ As String = "AnoFab_Equ"
        Public Const ModFab_Equ As String = "ModFab_Equ"
        Public Const Placa_Equ As String = "Placa_Equ"
        Public Const NumSerieChassi_Equ As String = "NumSerieChassi_Equ"
        Public Const Renavan_Equ As String = "Renavan_Equ"
        Public Const CodCatEqu_Equ As String = "CodCatEqu_Equ"
        Public Const CodCorEqu_Equ As String = "CodCorEqu_Equ"
        Public Const CapacTanque_Equ As String = "CapacTanque_Equ"
    End Class
#End Region

#Region "WhereClause"
    ''' <summary>
    ''' Keeps one cached WhereParameter per column and a tear-off that registers a new one on every
    ''' read. Both add to the entity's Query under its QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The clause uses only the entity's Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' One tear-off per clause. It holds a reference back to this clause to reach
                ' _entity, which is private but still visible to the nested class.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds a new WhereParameter and adds it to the entity's query, even
            ''' when the value is never set. Reading a TearOff property for inspection therefore
            ''' adds a condition.
            ''' </summary>
            Public ReadOnly Property NumPat_Equ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPat_Equ, Parameters.NumPat_Equ, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, before the caller has set any value
                    ' on the returned object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoControle_Equ() As WhereParameter
                Get
                    ' Every tear-off getter uses Equal as the operand. Any other comparison is
                    ' left to the caller to set on the returned object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoControle_Equ, Parameters.TipoControle_Equ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Equ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Equ, Parameters.DataAlt_Equ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Equ() As WhereParameter
                Get
                    ' The filter also gets the VarChar 8 parameter, so its value is declared with
                    ' the same size as the stored column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Equ, Parameters.UsrAlt_Equ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexo_Equ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexo_Equ, Parameters.Anexo_Equ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AnoFab_Equ() As WhereParameter
                Get
                    ' An Equal comparison on a Double column matches exact values only, so 2010
                    ' and 2010.0001 are different filter values.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AnoFab_Equ, Parameters.AnoFab_Equ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModFab_Equ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ModFab_Equ, Parameters.ModFab_Equ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Placa_Equ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Placa_Equ, Parameters.Placa_Equ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSerieChassi_Equ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSerieChassi_Equ, Parameters.NumSerieChassi_Equ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Renavan_Equ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Renavan_Equ, Parameters.Renavan_Equ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCatEqu_Equ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCatEqu_Equ, Parameters.CodCatEqu_Equ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCorEqu_Equ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCorEqu_Equ, Parameters.CodCorEqu_Equ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapacTanque_Equ() As WhereParameter
                Get
                    ' Last tear-off getter. Like the others, it takes a fresh parameter object
                    ' from Parameters, here the Double built with 18 and 6.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapacTanque_Equ, Parameters.CapacTanque_Equ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The back-reference that every getter follows to reach the entity.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read registers one condition through the tear-off. Later reads return that
        ''' same object, so setting it twice changes one condition instead of adding a second.
        ''' For two conditions on one column, such as two bounds, use TearOff, which registers a
        ''' new one on every read.
        ''' </summary>
        Public ReadOnly Property NumPat_Equ() As WhereParameter
            Get
                If _NumPat_Equ_W Is Nothing Then
                    _NumPat_Equ_W = TearOff.NumPat_Equ
                End If
                Return _NumPat_Equ_W
            End Get
        End Property

        Public ReadOnly Property TipoControle_Equ() As WhereParameter
            Get
                If _TipoControle_Equ_W Is Nothing Then
                    ' Worked case: reading Where.TipoControle_Equ three times registers one
                    ' condition, while reading Where.TearOff.TipoControle_Equ three times
                    ' registers three.
                    _TipoControle_Equ_W = TearOff.TipoControle_Equ
                End If
                Return _TipoControle_Equ_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Equ() As WhereParameter
            Get
                If _DataAlt_Equ_W Is Nothing Then
                    _DataAlt_Equ_W = TearOff.DataAlt_Equ
                End If
                Return _DataAlt_Equ_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Equ() As WhereParameter
            Get
                If _UsrAlt_Equ_W Is Nothing Then
                    _UsrAlt_Equ_W = TearOff.UsrAlt_Equ
                End If
                Return _UsrAlt_Equ_W
            End Get
        End Property

        Public ReadOnly Property Anexo_Equ() As WhereParameter
            Get
                If _Anexo_Equ_W Is Nothing Then
                    _Anexo_Equ_W = TearOff.Anexo_Equ
                End If
                Return _Anexo_Equ_W
            End Get
        End Property

        Public ReadOnly Property AnoFab_Equ() As WhereParameter
            Get
                If _AnoFab_Equ_W Is Nothing Then
                    _AnoFab_Equ_W = TearOff.AnoFab_Equ
                End If
                Return _AnoFab_Equ_W
            End Get
        End Property

        Public ReadOnly Property ModFab_Equ() As WhereParameter
            Get
                If _ModFab_Equ_W Is Nothing Then
                    _ModFab_Equ_W = TearOff.ModFab_Equ
                End If
                Return _ModFab_Equ_W
            End Get
        End Property

        Public ReadOnly Property Placa_Equ() As WhereParameter
            Get
                If _Placa_Equ_W Is Nothing Then
                    _Placa_Equ_W = TearOff.Placa_Equ
                End If
                Return _Placa_Equ_W
            End Get
        End Property

        Public ReadOnly Property NumSerieChassi_Equ() As WhereParameter
            Get
                If _NumSerieChassi_Equ_W Is Nothing Then
                    _NumSerieChassi_Equ_W = TearOff.NumSerieChassi_Equ
                End If
                Return _NumSerieChassi_Equ_W
            End Get
        End Property

        Public ReadOnly Property Renavan_Equ() As WhereParameter
            Get
                If _Renavan_Equ_W Is Nothing Then
                    _Renavan_Equ_W = TearOff.Renavan_Equ
                End If
                Return _Renavan_Equ_W
            End Get
        End Property

        Public ReadOnly Property CodCatEqu_Equ() As WhereParameter
            Get
                If _CodCatEqu_Equ_W Is Nothing Then
                    _CodCatEqu_Equ_W = TearOff.CodCatEqu_Equ
                End If
                Return _CodCatEqu_Equ_W
            End Get
        End Property

        Public ReadOnly Property CodCorEqu_Equ() As WhereParameter
            Get
                If _CodCorEqu_Equ_W Is Nothing Then
                    _CodCorEqu_Equ_W = TearOff.CodCorEqu_Equ
                End If
                Return _CodCorEqu_Equ_W
            End Get
        End Property

        Public ReadOnly Property CapacTanque_Equ() As WhereParameter
            Get
                If _CapacTanque_Equ_W Is Nothing Then
                    _CapacTanque_Equ_W = TearOff.CapacTanque_Equ
                End If
                Return _CapacTanque_Equ_W
            End Get
        End Property


        ''' <summary>
        ''' Both halves are needed. Flushing the query alone would leave cached WhereParameter
        ''' objects that the next Where access returns without registering them again, so that
        ''' filter would be dropped from the query. Clearing the cache alone would leave the old
        ''' conditions active in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumPat_Equ_W = Nothing
            _TipoControle_Equ_W = Nothing
            _DataAlt_Equ_W = Nothing
            _UsrAlt_Equ_W = Nothing
            _Anexo_Equ_W = Nothing
            _AnoFab_Equ_W = Nothing
            _ModFab_Equ_W = Nothing
            _Placa_Equ_W = Nothing
            _NumSerieChassi_Equ_W = Nothing
            _Renavan_Equ_W = Nothing
            _CodCatEqu_Equ_W = Nothing
            _CodCorEqu_Equ_W = Nothing
            _CapacTanque_Equ_W = Nothing
            ' Conditions added through TearOff have no cache field, so of the steps in this reset,
            ' only this flush reaches them.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One field per column. Each is filled on the first read of its property and set back to
        ''' Nothing only by WhereClauseReset.
        ''' </summary>
        Private _NumPat_Equ_W As WhereParameter = Nothing
        Private _TipoControle_Equ_W As WhereParameter = Nothing
        Private _DataAlt_Equ_W As WhereParameter = Nothing
        Private _UsrAlt_Equ_W As WhereParameter = Nothing
        Private _Anexo_Equ_W As WhereParameter = Nothing
        Private _AnoFab_Equ_W As WhereParameter = Nothing
        Private _ModFab_Equ_W As WhereParameter = Nothing
        Private _Placa_Equ_W As WhereParameter = Nothing
        Private _NumSerieChassi_Equ_W As WhereParameter = Nothing
        Private _Renavan_Equ_W As WhereParameter = Nothing
        Private _CodCatEqu_Equ_W As WhereParameter = Nothing
        Private _CodCorEqu_Equ_W As WhereParameter = Nothing
        Private _CapacTanque_Equ_W As WhereParameter = Nothing

        ''' <summary>
        ''' Set once by the constructor and shared with the tear-off through its _clause reference.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "AggregateClause"
    ''' <summary>
    ''' One cached AggregateParameter per column, plus a tear-off that adds a new entry on every
    ''' read. AggregateClauseReset clears both sides.
    ''' </summary>
    <ComVisible(False)>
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

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read creates a new AggregateParameter and adds it to the query, even if it
            ''' is only read.
            ''' </summary>
            Public ReadOnly Property NumPat_Equ() As AggregateParameter
                Get
                    ' Unlike the where tear-offs, no operand is given and AddAggregateParameter is
                    ' called without the table name.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPat_Equ, Parameters.NumPat_Equ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoControle_Equ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoControle_Equ, Parameters.TipoControle_Equ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Equ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Equ, Parameters.DataAlt_Equ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Equ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Equ, Parameters.UsrAlt_Equ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexo_Equ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexo_Equ, Parameters.Anexo_Equ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AnoFab_Equ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AnoFab_Equ, Parameters.AnoFab_Equ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModFab_Equ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ModFab_Equ, Parameters.ModFab_Equ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Placa_Equ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Placa_Equ, Parameters.Placa_Equ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSerieChassi_Equ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSerieChassi_Equ, Parameters.NumSerieChassi_Equ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Renavan_Equ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Renavan_Equ, Parameters.Renavan_Equ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCatEqu_Equ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCatEqu_Equ, Parameters.CodCatEqu_Equ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCorEqu_Equ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCorEqu_Equ, Parameters.CodCorEqu_Equ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapacTanque_Equ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapacTanque_Equ, Parameters.CapacTanque_Equ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached like the where properties. The first read registers one aggregate, and later
        ''' reads return it.
        ''' </summary>
        Public ReadOnly Property NumPat_Equ() As AggregateParameter
            Get
                If _NumPat_Equ_W Is Nothing Then
                    _NumPat_Equ_W = TearOff.NumPat_Equ
                End If
                Return _NumPat_Equ_W
            End Get
        End Property

        Public ReadOnly Property TipoControle_Equ() As AggregateParameter
            Get
                If _TipoControle_Equ_W Is Nothing Then
                    ' Worked case: reading Aggregate.TipoControle_Equ twice leaves one aggregate
                    ' entry, while reading it through TearOff twice leaves two.
                    _TipoControle_Equ_W = TearOff.TipoControle_Equ
                End If
                Return _TipoControle_Equ_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Equ() As AggregateParameter
            Get
                If _DataAlt_Equ_W Is Nothing Then
                    _DataAlt_Equ_W = TearOff.DataAlt_Equ
                End If
                Return _DataAlt_Equ_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Equ() As AggregateParameter
            Get
                If _UsrAlt_Equ_W Is Nothing Then
                    _UsrAlt_Equ_W = TearOff.UsrAlt_Equ
                End If
                Return _UsrAlt_Equ_W
            End Get
        End Property

        Public ReadOnly Property Anexo_Equ() As AggregateParameter
            Get
                If _Anexo_Equ_W Is Nothing Then
                    _Anexo_Equ_W = TearOff.Anexo_Equ
                End If
                Return _Anexo_Equ_W
            End Get
        End Property

        Public ReadOnly Property AnoFab_Equ() As AggregateParameter
            Get
                If _AnoFab_Equ_W Is Nothing Then
                    _AnoFab_Equ_W = TearOff.AnoFab_Equ
                End If
                Return _AnoFab_Equ_W
            End Get
        End Property

        Public ReadOnly Property ModFab_Equ() As AggregateParameter
            Get
                If _ModFab_Equ_W Is Nothing Then
                    _ModFab_Equ_W = TearOff.ModFab_Equ
                End If
                Return _ModFab_Equ_W
            End Get
        End Property

        Public ReadOnly Property Placa_Equ() As AggregateParameter
            Get
                If _Placa_Equ_W Is Nothing Then
                    _Placa_Equ_W = TearOff.Placa_Equ
                End If
                Return _Placa_Equ_W
            End Get
        End Property

        Public ReadOnly Property NumSerieChassi_Equ() As AggregateParameter
            Get
                If _NumSerieChassi_Equ_W Is Nothing Then
                    _NumSerieChassi_Equ_W = TearOff.NumSerieChassi_Equ
                End If
                Return _NumSerieChassi_Equ_W
            End Get
        End Property

        Public ReadOnly Property Renavan_Equ() As AggregateParameter
            Get
                If _Renavan_Equ_W Is Nothing Then
                    _Renavan_Equ_W = TearOff.Renavan_Equ
                End If
                Return _Renavan_Equ_W
            End Get
        End Property

        Public ReadOnly Property CodCatEqu_Equ() As AggregateParameter
            Get
                If _CodCatEqu_Equ_W Is Nothing Then
                    _CodCatEqu_Equ_W = TearOff.CodCatEqu_Equ
                End If
                Return _CodCatEqu_Equ_W
            End Get
        End Property

        Public ReadOnly Property CodCorEqu_Equ() As AggregateParameter
            Get
                If _CodCorEqu_Equ_W Is Nothing Then
                    _CodCorEqu_Equ_W = TearOff.CodCorEqu_Equ
                End If
                Return _CodCorEqu_Equ_W
            End Get
        End Property

        Public ReadOnly Property CapacTanque_Equ() As AggregateParameter
            Get
                If _CapacTanque_Equ_W Is Nothing Then
                    _CapacTanque_Equ_W = TearOff.CapacTanque_Equ
                End If
                Return _CapacTanque_Equ_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cache and flushes the query together, for the same reason as
        ''' WhereClauseReset. Doing only one leaves the two out of step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumPat_Equ_W = Nothing
            _TipoControle_Equ_W = Nothing
            _DataAlt_Equ_W = Nothing
            _UsrAlt_Equ_W = Nothing
            _Anexo_Equ_W = Nothing
            _AnoFab_Equ_W = Nothing
            _ModFab_Equ_W = Nothing
            _Placa_Equ_W = Nothing
            _NumSerieChassi_Equ_W = Nothing
            _Renavan_Equ_W = Nothing
            _CodCatEqu_Equ_W = Nothing
            _CodCorEqu_Equ_W = Nothing
            _CapacTanque_Equ_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Each field is filled on the first read of its property and cleared only by
        ''' AggregateClauseReset.
        ''' </summary>
        Private _NumPat_Equ_W As AggregateParameter = Nothing
        Private _TipoControle_Equ_W As AggregateParameter = Nothing
        Private _DataAlt_Equ_W As AggregateParameter = Nothing
        Private _UsrAlt_Equ_W As AggregateParameter = Nothing
        Private _Anexo_Equ_W As AggregateParameter = Nothing
        Private _AnoFab_Equ_W As AggregateParameter = Nothing
        Private _ModFab_Equ_W As AggregateParameter = Nothing
        Private _Placa_Equ_W As AggregateParameter = Nothing
        Private _NumSerieChassi_Equ_W As AggregateParameter = Nothing
        Private _Renavan_Equ_W As AggregateParameter = Nothing
        Private _CodCatEqu_Equ_W As AggregateParameter = Nothing
        Private _CodCorEqu_Equ_W As AggregateParameter = Nothing
        Private _CapacTanque_Equ_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Set once by the constructor and reached by the tear-off through its _clause reference.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter and works on its JoinConditions dictionary, which is keyed by column
    ''' text. Conditions on this table's columns are created through TearOff. Conditions that name
    ''' another join's column go through AddJoinCondition.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is the only state the clause takes in. The tear-off and every method
        ''' act on it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter

            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter, not this clause, so its lookups and
                    ' additions go straight to the shared dictionary.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property


        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the where and aggregate tear-offs, this one looks up an existing
            ''' condition by column name first. Repeated reads return the same JoinCondition
            ''' instead of stacking duplicates. The table name "Equipamento" is written here
            ''' literally, separate from QuerySource, so a rename must change both.
            ''' </summary>
            Public ReadOnly Property NumPat_Equ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup key is the bare column name, the same text used when the
                    ' condition is created below.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPat_Equ) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumPat_Equ)
                    Else
                        ' The last argument names this table literally, while AddJoinCondition
                        ' below passes Nothing in that position.
                        where = New JoinCondition(ColumnNames.NumPat_Equ, Parameters.NumPat_Equ, "", WhereParameter.Operand.Equal, False, Nothing, "Equipamento")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoControle_Equ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoControle_Equ) Then
                        where = Me._clause.JoinConditions(ColumnNames.TipoControle_Equ)
                    Else
                        where = New JoinCondition(ColumnNames.TipoControle_Equ, Parameters.TipoControle_Equ, "", WhereParameter.Operand.Equal, False, Nothing, "Equipamento")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Equ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Equ) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataAlt_Equ)
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_Equ, Parameters.DataAlt_Equ, "", WhereParameter.Operand.Equal, False, Nothing, "Equipamento")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Equ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Equ) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrAlt_Equ)
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_Equ, Parameters.UsrAlt_Equ, "", WhereParameter.Operand.Equal, False, Nothing, "Equipamento")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexo_Equ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexo_Equ) Then
                        where = Me._clause.JoinConditions(ColumnNames.Anexo_Equ)
                    Else
                        where = New JoinCondition(ColumnNames.Anexo_Equ, Parameters.Anexo_Equ, "", WhereParameter.Operand.Equal, False, Nothing, "Equipamento")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AnoFab_Equ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AnoFab_Equ) Then
                        where = Me._clause.JoinConditions(ColumnNames.AnoFab_Equ)
                    Else
                        where = New JoinCondition(ColumnNames.AnoFab_Equ, Parameters.AnoFab_Equ, "", WhereParameter.Operand.Equal, False, Nothing, "Equipamento")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModFab_Equ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ModFab_Equ) Then
                        where = Me._clause.JoinConditions(ColumnNames.ModFab_Equ)
                    Else
                        where = New JoinCondition(ColumnNames.ModFab_Equ, Parameters.ModFab_Equ, "", WhereParameter.Operand.Equal, False, Nothing, "Equipamento")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Placa_Equ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Placa_Equ) Then
                        where = Me._clause.JoinConditions(ColumnNames.Placa_Equ)
                    Else
                        where = New JoinCondition(ColumnNames.Placa_Equ, Parameters.Placa_Equ, "", WhereParameter.Operand.Equal, False, Nothing, "Equipamento")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSerieChassi_Equ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSerieChassi_Equ) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumSerieChassi_Equ)
                    Else
                        where = New JoinCondition(ColumnNames.NumSerieChassi_Equ, Parameters.NumSerieChassi_Equ, "", WhereParameter.Operand.Equal, False, Nothing, "Equipamento")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Renavan_Equ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Renavan_Equ) Then
                        where = Me._clause.JoinConditions(ColumnNames.Renavan_Equ)
                    Else
                        where = New JoinCondition(ColumnNames.Renavan_Equ, Parameters.Renavan_Equ, "", WhereParameter.Operand.Equal, False, Nothing, "Equipamento")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCatEqu_Equ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCatEqu_Equ) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodCatEqu_Equ)
                    Else
                        where = New JoinCondition(ColumnNames.CodCatEqu_Equ, Parameters.CodCatEqu_Equ, "", WhereParameter.Operand.Equal, False, Nothing, "Equipamento")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCorEqu_Equ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCorEqu_Equ) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodCorEqu_Equ)
                    Else
                        where = New JoinCondition(ColumnNames.CodCorEqu_Equ, Parameters.CodCorEqu_Equ, "", WhereParameter.Operand.Equal, False, Nothing, "Equipamento")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapacTanque_Equ() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapacTanque_Equ) Then
                        where = Me._clause.JoinConditions(ColumnNames.CapacTanque_Equ)
                    Else
                        ' Last of the thirteen join getters. Each one keys its condition by the
                        ' bare column name from ColumnNames.
                        where = New JoinCondition(ColumnNames.CapacTanque_Equ, Parameters.CapacTanque_Equ, "", WhereParameter.Operand.Equal, False, Nothing, "Equipamento")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Typed as JoinParameter. Every dictionary lookup and AddJoinCondition call in the
            ''' getters goes to it.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Adds a column from the joined table to the result. ClearResultColumn removes all
        ''' such columns.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition dictionary, so the next tear-off read builds a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The _J caches are cleared as well. Otherwise a cached property would keep returning
            ' a condition that is no longer in the dictionary.
            _joinparameter.JoinConditions.Clear()
            _NumPat_Equ_J = Nothing
            _TipoControle_Equ_J = Nothing
            _DataAlt_Equ_J = Nothing
            _UsrAlt_Equ_J = Nothing
            _Anexo_Equ_J = Nothing
            _AnoFab_Equ_J = Nothing
            _ModFab_Equ_J = Nothing
            _Placa_Equ_J = Nothing
            _NumSerieChassi_Equ_J = Nothing
            _Renavan_Equ_J = Nothing
            _CodCatEqu_Equ_J = Nothing
            _CodCorEqu_Equ_J = Nothing
            _CapacTanque_Equ_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                                         ByVal ColumnParameter As UAUADODB.Parameter, _
                                         Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim sqlColumn As String

            If FromJoinClause Is Nothing Then
                sqlColumn = ColumnParameter.Name.Replace("@", "")
            Else
                ' The bracketed alias form differs from the bare name, so one column can hold one
                ' condition keyed by its bare name and one for each joined alias.
                sqlColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' An existing key returns the stored condition as it is, even when a different Operand
            ' was passed this time.
            If _joinparameter.JoinConditions.ContainsKey(sqlColumn) Then
                AddJoinCondition = _joinparameter.JoinConditions(sqlColumn)
            Else
                ' The table argument is Nothing here, unlike the tear-off getters, which pass
                ' "Equipamento".
                AddJoinCondition = New JoinCondition(sqlColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(AddJoinCondition)
            End If
        End Function

        ''' <summary>
        ''' Cached per JoinClause wrapper. Repeated reads through one wrapper return the same
        ''' condition.
        ''' </summary>
        Public ReadOnly Property NumPat_Equ() As JoinCondition

            Get
                ' The first read goes through the tear-off, which reuses any entry already in
                ' JoinConditions. Two wrappers over one JoinParameter therefore get the same
                ' condition object.
                If _NumPat_Equ_J Is Nothing Then
                    _NumPat_Equ_J = TearOff.NumPat_Equ
                End If
                Return _NumPat_Equ_J
            End Get
        End Property

        Public ReadOnly Property TipoControle_Equ() As JoinCondition

            Get
                If _TipoControle_Equ_J Is Nothing Then
                    _TipoControle_Equ_J = TearOff.TipoControle_Equ
                End If
                Return _TipoControle_Equ_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_Equ() As JoinCondition

            Get
                If _DataAlt_Equ_J Is Nothing Then
                    _DataAlt_Equ_J = TearOff.DataAlt_Equ
                End If
                Return _DataAlt_Equ_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Equ() As JoinCondition

            Get
                If _UsrAlt_Equ_J Is Nothing Then
                    _UsrAlt_Equ_J = TearOff.UsrAlt_Equ
                End If
                Return _UsrAlt_Equ_J
            End Get
        End Property

        Public ReadOnly Property Anexo_Equ() As JoinCondition

            Get
                If _Anexo_Equ_J Is Nothing Then
                    _Anexo_Equ_J = TearOff.Anexo_Equ
                End If
                Return _Anexo_Equ_J
            End Get
        End Property

        Public ReadOnly Property AnoFab_Equ() As JoinCondition

            Get
                If _AnoFab_Equ_J Is Nothing Then
                    _AnoFab_Equ_J = TearOff.AnoFab_Equ
                End If
                Return _AnoFab_Equ_J
            End Get
        End Property

        Public ReadOnly Property ModFab_Equ() As JoinCondition

            Get
                If _ModFab_Equ_J Is Nothing Then
                    _ModFab_Equ_J = TearOff.ModFab_Equ
                End If
                Return _ModFab_Equ_J
            End Get
        End Property

        Public ReadOnly Property Placa_Equ() As JoinCondition

            Get
                If _Placa_Equ_J Is Nothing Then
                    _Placa_Equ_J = TearOff.Placa_Equ
                End If
                Return _Placa_Equ_J
            End Get
        End Property

        Public ReadOnly Property NumSerieChassi_Equ() As JoinCondition

            Get
                If _NumSerieChassi_Equ_J Is Nothing Then
                    _NumSerieChassi_Equ_J = TearOff.NumSerieChassi_Equ
                End If
                Return _NumSerieChassi_Equ_J
            End Get
        End Property

        Public ReadOnly Property Renavan_Equ() As JoinCondition

            Get
                If _Renavan_Equ_J Is Nothing Then
                    _Renavan_Equ_J = TearOff.Renavan_Equ
                End If
                Return _Renavan_Equ_J
            End Get
        End Property

        Public ReadOnly Property CodCatEqu_Equ() As JoinCondition

            Get
                If _CodCatEqu_Equ_J Is Nothing Then
                    _CodCatEqu_Equ_J = TearOff.CodCatEqu_Equ
                End If
                Return _CodCatEqu_Equ_J
            End Get
        End Property

        Public ReadOnly Property CodCorEqu_Equ() As JoinCondition

            Get
                If _CodCorEqu_Equ_J Is Nothing Then
                    _CodCorEqu_Equ_J = TearOff.CodCorEqu_Equ
                End If
                Return _CodCorEqu_Equ_J
            End Get
        End Property

        Public ReadOnly Property CapacTanque_Equ() As JoinCondition

            Get
                ' Same pattern as the other cached join properties. ClearJoinConditions resets
                ' this field together with the dictionary.
                If _CapacTanque_Equ_J Is Nothing Then
                    _CapacTanque_Equ_J = TearOff.CapacTanque_Equ
                End If
                Return _CapacTanque_Equ_J
            End Get
        End Property

        ''' <summary>
        ''' One cache per column, each reset by ClearJoinConditions.
        ''' </summary>
        Private _NumPat_Equ_J As JoinCondition = Nothing
        Private _TipoControle_Equ_J As JoinCondition = Nothing
        Private _DataAlt_Equ_J As JoinCondition = Nothing
        Private _UsrAlt_Equ_J As JoinCondition = Nothing
        Private _Anexo_Equ_J As JoinCondition = Nothing
        Private _AnoFab_Equ_J As JoinCondition = Nothing
        Private _ModFab_Equ_J As JoinCondition = Nothing
        Private _Placa_Equ_J As JoinCondition = Nothing
        Private _NumSerieChassi_Equ_J As JoinCondition = Nothing
        Private _Renavan_Equ_J As JoinCondition = Nothing
        Private _CodCatEqu_Equ_J As JoinCondition = Nothing
        Private _CodCorEqu_Equ_J As JoinCondition = Nothing
        Private _CapacTanque_Equ_J As JoinCondition = Nothing

        ''' <summary>
        ''' Set once by the constructor. The tear-off, AddJoinCondition and the result-column
        ''' methods all act on this object.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

#End Region

    ''' <summary>
    ''' The Joins property passes this proxy to Query.SetJoins. It inherits the list of
    ''' JoinParameters and replaces only the default indexer.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Each lookup wraps the stored JoinParameter in a new JoinClause. The cached _J fields
        ''' therefore last only as long as that wrapper. Conditions still persist across lookups
        ''' because the tear-off reuses the entries of the shared JoinConditions dictionary. An
        ''' unknown alias returns Nothing, so check the result before using it.
        ''' </summary>
        Public Shadows Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                ' Checking Contains first means MyBase.Item is never called with an alias that is
                ' missing from the list.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every lookup. Reading proxy("X").NumPat_Equ twice
                    ' creates two wrappers, but the second read finds the condition that the first
                    ' one stored in JoinConditions.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

End Class
