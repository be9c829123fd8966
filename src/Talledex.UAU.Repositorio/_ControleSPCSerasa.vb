' Maps the ControleSPCSerasa table onto a row-set entity built on SqlClientEntity. Typed and
' string properties read and write the columns of the current row, the Load methods fill the row
' set from parameterized SQL, and the Get*Command overrides supply the insert, update and delete
' commands the base class runs. The public CRUD methods take a ControleSPCSerasaInfo, check its
' required fields, then hand it to the base class, while GetInfoData copies the current row back
' out. Each column's name, SQL type and size are declared once, in Parameters and ColumnNames, and
' shared by all of these. The nested Where, Aggregate and Join builders register conditions on the
' entity's Query object as their properties are read, so the order of reads and reset calls
' decides what that query holds.
#Region "Includes"
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB
#End Region

''' <summary>
''' Abstract entity for the ControleSPCSerasa table, so it is used through a derived class.
''' Delete(info) creates a ControleSPCSerasa, which shows such a class exists. Every query, WHERE
''' parameter and join condition here takes its table name from QuerySource, which the constructor
''' sets.
''' </summary>
Public MustInherit Class _ControleSPCSerasa
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column, handed to GetField together with the matching column name by
    ''' every typed property getter and setter below.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' Every SELECT, INSERT and DELETE text built in this class, and every WHERE parameter
        ' registered through the Where clause builder, uses this value as the table name. Changing
        ' it here retargets all of them at once.
        Me.QuerySource = "ControleSPCSerasa"
    End Sub

    ''' <summary>
    ''' Adds an empty row through the base class with no validation. The overload taking a
    ''' ControleSPCSerasaInfo validates first and also fills the columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    ''' <summary>
    ''' Loads every row of the table with no filter and no parameters, so Nothing is passed as the
    ''' parameter dictionary. Unlike the other loads, the table name is not wrapped in square
    ''' brackets here.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the single row whose identity key equals Id_cspc. The key value is the only entry in
    ''' the parameter dictionary, and the WHERE text comes from the base class's primary-key clause,
    ''' built from GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Id_cspc As Int64) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim cmdWhere As String = ""

        parametros.Add(_ControleSPCSerasa.Parameters.Id_cspc, Id_cspc)


        ' The text made by CriaDeclaracaoParametros from the dictionary is placed before the
        ' SELECT, so the statement can refer to the named @ parameters.
        Dim queryReturn As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        queryReturn += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + cmdWhere

        ' cmdWhere is still empty when it is concatenated above, so the final SQL is the
        ' declarations, then "SELECT * FROM [ControleSPCSerasa] WHERE ", then this primary-key
        ' clause appended in the LoadFromSql call.
        cmdWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(queryReturn + cmdWhere, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads rows matching eight columns at once: company, Obra, NumVen, TipoPar, NumParc,
    ''' NumParcGer, NumInt and Status. ValParc, IdRegra, UsrCad, DataCad and the identity are not
    ''' part of the match. Every condition is an equality joined by AND, so a row must agree on all
    ''' eight values to be returned.
    ''' </summary>
    Public Overridable Function LoadByContextKey(ByVal Empresa_cspc As Int64, ByVal Obra_cspc As String, ByVal NumVen_cspc As Int32, ByVal TipoPar_cspc As String, ByVal NumParc_cspc As Int32, ByVal NumParcGer_cspc As Int32, ByVal NumInt_cspc As Int32, ByVal Status_cspc As Byte) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim cmdWhere As StringBuilder = New StringBuilder()

        parametros.Add(_ControleSPCSerasa.Parameters.Empresa_cspc, Empresa_cspc)
        parametros.Add(_ControleSPCSerasa.Parameters.Obra_cspc, Obra_cspc)
        parametros.Add(_ControleSPCSerasa.Parameters.NumVen_cspc, NumVen_cspc)
        parametros.Add(_ControleSPCSerasa.Parameters.TipoPar_cspc, TipoPar_cspc)
        parametros.Add(_ControleSPCSerasa.Parameters.NumParc_cspc, NumParc_cspc)
        parametros.Add(_ControleSPCSerasa.Parameters.NumParcGer_cspc, NumParcGer_cspc)
        parametros.Add(_ControleSPCSerasa.Parameters.NumInt_cspc, NumInt_cspc)
        parametros.Add(_ControleSPCSerasa.Parameters.Status_cspc, Status_cspc)

        ' The parameters are declared in the order they were added to the dictionary, and every
        ' name used in the WHERE lines below must be among them.
        Dim QueryDeclaraParam As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        QueryDeclaraParam += "SELECT * FROM [" + Me.QuerySource + "] WHERE "

        ' Each condition goes on its own line via AppendLine. The line breaks keep "AND" separated
        ' from the preceding value, so the eight conditions form one valid predicate, for example
        ' "Empresa_cspc = @Empresa_cspc" newline "AND Obra_cspc = @Obra_cspc".
        cmdWhere.AppendLine("Empresa_cspc = @Empresa_cspc")
        cmdWhere.AppendLine("AND Obra_cspc = @Obra_cspc")
        cmdWhere.AppendLine("AND NumVen_cspc = @NumVen_cspc")
        cmdWhere.AppendLine("AND TipoPar_cspc = @TipoPar_cspc")
        cmdWhere.AppendLine("AND NumParc_cspc = @NumParc_cspc")
        cmdWhere.AppendLine("AND NumParcGer_cspc = @NumParcGer_cspc")
        cmdWhere.AppendLine("AND NumInt_cspc = @NumInt_cspc")
        cmdWhere.AppendLine("AND Status_cspc = @Status_cspc")

        Return MyBase.LoadFromSql(QueryDeclaraParam + cmdWhere.ToString(), parametros, CommandTypeEnum.adCmdText)

    End Function

    Private mr As _ControleSPCSerasa.ControleSPCSerasaColumnNames

    ''' <summary>
    ''' Lazily creates one ControleSPCSerasaColumnNames per entity and returns the same instance on
    ''' later calls. It exposes the column-name constants as instance properties for callers that
    ''' cannot reach Const members.
    ''' </summary>
    Public Function ColumnNamesCOM() As _ControleSPCSerasa.ControleSPCSerasaColumnNames
        If (mr Is Nothing) Then
            mr = New _ControleSPCSerasa.ControleSPCSerasaColumnNames()
        End If
        Return mr
    End Function

    ''' <summary>
    ''' Typed column accessors: each getter and setter passes its MyFields slot and its column-name
    ''' constant to the base GetField, then reads or writes through the matching typed helper. For
    ''' example, Id_cspc uses GetLong and SetLong with an Int64, and Empresa_cspc uses GetShort with
    ''' an Int16.
    ''' </summary>
    Public Overridable Property Id_cspc() As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.Id_cspc, ColumnNames.Id_cspc))
        End Get
        Set(ByVal Value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.Id_cspc, ColumnNames.Id_cspc), Value)
        End Set
    End Property
    Public Overridable Property Empresa_cspc() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cspc, ColumnNames.Empresa_cspc))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_cspc, ColumnNames.Empresa_cspc), Value)
        End Set
    End Property
    Public Overridable Property Obra_cspc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_cspc, ColumnNames.Obra_cspc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_cspc, ColumnNames.Obra_cspc), Value)
        End Set
    End Property
    Public Overridable Property NumVen_cspc() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVen_cspc, ColumnNames.NumVen_cspc))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVen_cspc, ColumnNames.NumVen_cspc), Value)
        End Set
    End Property
    Public Overridable Property TipoPar_cspc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoPar_cspc, ColumnNames.TipoPar_cspc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoPar_cspc, ColumnNames.TipoPar_cspc), Value)
        End Set
    End Property
    Public Overridable Property NumParc_cspc() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_cspc, ColumnNames.NumParc_cspc))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumParc_cspc, ColumnNames.NumParc_cspc), Value)
        End Set
    End Property
    Public Overridable Property NumParcGer_cspc() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_cspc, ColumnNames.NumParcGer_cspc))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_cspc, ColumnNames.NumParcGer_cspc), Value)
        End Set
    End Property
    ''' <summary>
    ''' ValParc_cspc is read and written as a Double. Its parameter is declared with
    ''' DataTypeEnum.adDouble rather than a SqlDbType like the other columns.
    ''' </summary>
    Public Overridable Property ValParc_cspc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValParc_cspc, ColumnNames.ValParc_cspc))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValParc_cspc, ColumnNames.ValParc_cspc), Value)
        End Set
    End Property
    Public Overridable Property NumInt_cspc() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumInt_cspc, ColumnNames.NumInt_cspc))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumInt_cspc, ColumnNames.NumInt_cspc), Value)
        End Set
    End Property
    ''' <summary>
    ''' Status_cspc is exposed as Boolean and is backed by a Bit parameter. LoadByContextKey, by
    ''' contrast, receives its status filter as a Byte.
    ''' </summary>
    Public Overridable Property Status_cspc() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Status_cspc, ColumnNames.Status_cspc))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Status_cspc, ColumnNames.Status_cspc), Value)
        End Set
    End Property
    Public Overridable Property IdRegra_cspc() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.IdRegra_cspc, ColumnNames.IdRegra_cspc))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.IdRegra_cspc, ColumnNames.IdRegra_cspc), Value)
        End Set
    End Property
    Public Overridable Property UsrCad_cspc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cspc, ColumnNames.UsrCad_cspc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_cspc, ColumnNames.UsrCad_cspc), Value)
        End Set
    End Property
    ''' <summary>
    ''' DataCad_cspc is one of the values ValidaDadosNotNull inspects before AddNew, Insert or Alter
    ''' proceed.
    ''' </summary>
    Public Overridable Property DataCad_cspc() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cspc, ColumnNames.DataCad_cspc))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cspc, ColumnNames.DataCad_cspc), Value)
        End Set
    End Property

    ''' <summary>
    ''' String accessors: each s_ property returns String.Empty when the column is null, and
    ''' otherwise the base class's string form of the value. Assigning an empty string stores a
    ''' null. Because VB string equality treats Nothing as empty, assigning Nothing also stores a
    ''' null. Any other text is converted by the matching Set*AsString helper and written through
    ''' the typed property.
    ''' </summary>
    Public Overridable Property s_Id_cspc() As String
        Get
            If Me.IsColumnNull(ColumnNames.Id_cspc) Then
                Return String.Empty
            End If

            Return MyBase.GetLongAsString(MyBase.GetField(fields.Id_cspc, ColumnNames.Id_cspc))
        End Get
        Set(ByVal Value As String)
            ' Example: s_Id_cspc = "" marks the column null, and reading it back gives "".
            ' s_Id_cspc = "15" goes through SetLongAsString and then the Id_cspc setter.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Id_cspc)
            Else
                Me.Id_cspc = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Empresa_cspc() As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_cspc) Then
                Return String.Empty
            End If

            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cspc, ColumnNames.Empresa_cspc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_cspc)
            Else
                Me.Empresa_cspc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Obra_cspc() As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_cspc) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_cspc, ColumnNames.Obra_cspc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Obra_cspc)
            Else
                Me.Obra_cspc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumVen_cspc() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumVen_cspc) Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVen_cspc, ColumnNames.NumVen_cspc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumVen_cspc)
            Else
                Me.NumVen_cspc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_TipoPar_cspc() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoPar_cspc) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoPar_cspc, ColumnNames.TipoPar_cspc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoPar_cspc)
            Else
                Me.TipoPar_cspc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumParc_cspc() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumParc_cspc) Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_cspc, ColumnNames.NumParc_cspc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumParc_cspc)
            Else
                Me.NumParc_cspc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumParcGer_cspc() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumParcGer_cspc) Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_cspc, ColumnNames.NumParcGer_cspc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumParcGer_cspc)
            Else
                Me.NumParcGer_cspc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Empty text nulls the column. Other text is converted by SetDoubleAsString before reaching
    ''' the Double setter, so text the helper cannot convert fails there rather than here.
    ''' </summary>
    Public Overridable Property s_ValParc_cspc() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValParc_cspc) Then
                Return String.Empty
            End If

            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValParc_cspc, ColumnNames.ValParc_cspc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ValParc_cspc)
            Else
                Me.ValParc_cspc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumInt_cspc() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumInt_cspc) Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumInt_cspc, ColumnNames.NumInt_cspc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumInt_cspc)
            Else
                Me.NumInt_cspc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The string form of the Bit column goes through GetBooleanAsString and SetBooleanAsString.
    ''' Empty text still means null rather than False.
    ''' </summary>
    Public Overridable Property s_Status_cspc() As String
        Get
            If Me.IsColumnNull(ColumnNames.Status_cspc) Then
                Return String.Empty
            End If

            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Status_cspc, ColumnNames.Status_cspc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Status_cspc)
            Else
                Me.Status_cspc = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_IdRegra_cspc() As String
        Get
            If Me.IsColumnNull(ColumnNames.IdRegra_cspc) Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.IdRegra_cspc, ColumnNames.IdRegra_cspc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.IdRegra_cspc)
            Else
                Me.IdRegra_cspc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrCad_cspc() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_cspc) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cspc, ColumnNames.UsrCad_cspc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_cspc)
            Else
                Me.UsrCad_cspc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Dates pass through GetDateTimeAsString and SetDateTimeAsString, so the text format accepted
    ''' and produced is whatever those base helpers use.
    ''' </summary>
    Public Overridable Property s_DataCad_cspc() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_cspc) Then
                Return String.Empty
            End If

            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cspc, ColumnNames.DataCad_cspc))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_cspc)
            Else
                Me.DataCad_cspc = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Private _whereClause As _ControleSPCSerasa.WhereClause = Nothing
    ''' <summary>
    ''' Created on first read and bound to this entity, so every later read returns the same
    ''' builder, along with the per-column WHERE parameters it has already cached.
    ''' </summary>
    Public ReadOnly Property Where() As _ControleSPCSerasa.WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New _ControleSPCSerasa.WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As _ControleSPCSerasa.AggregateClause = Nothing
    ''' <summary>
    ''' Lazily created like Where. Its cached aggregate parameters stay registered on the entity's
    ''' query until AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As _ControleSPCSerasa.AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _ControleSPCSerasa.AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT for the twelve non-identity columns, followed by a SELECT that
    ''' assigns SCOPE_IDENTITY() to the last "?". The parameter collection comes from
    ''' CreateParameters, and its order must match the placeholders in the text.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim listaCampos As StringBuilder = New StringBuilder
        Dim listaValores As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters appends Id_cspc last. The loop below skips it, so the column list and
        ' the VALUES placeholders cover the other twelve in the same order, and the identity
        ' parameter lines up with the final "?" in the SELECT.
        Me.CreateParameters(cmd)

        For Each param As UAUADODB.Parameter In cmd.Parameters

            ' Parameter names carry an "@" prefix, which is stripped to get the column name. For
            ' example, "@Obra_cspc" becomes "[Obra_cspc],".
            If param.Name <> Parameters.Id_cspc.Name Then
                listaCampos.Append("[")
                listaCampos.Append(param.Name.Replace("@", ""))
                listaCampos.Append("],")

                listaValores.Append("?,")

            End If

        Next

        Dim p_out As New UAUADODB.Parameter()
        ' Marking the identity parameter as output lets the value written by "SELECT ? =
        ' SCOPE_IDENTITY()" come back through the command's parameters after execution.
        cmd.Parameters(Parameters.Id_cspc.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' Each list ends with a trailing comma, so ToString(0, Length - 1) drops the last
        ' character. For example, "[Empresa_cspc],[Obra_cspc]," becomes
        ' "[Empresa_cspc],[Obra_cspc]", and "?,?," becomes "?,?".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
         Me.QuerySource, _
         listaCampos.ToString(0, listaCampos.Length - 1), _
         listaValores.ToString(0, listaValores.Length - 1), _
         "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same CreateParameters list as the insert, all columns with Id_cspc last, and leaves
    ''' the UPDATE text to the base GetSQLUpdate, which receives that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' The delete command holds only the identity parameter. Its text is the declaration prefix
    ''' from CriaDeclaracaoParametros followed by a DELETE whose WHERE is the base primary-key
    ''' clause, so at most the row with that Id_cspc is targeted.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strCMDwhere As StringBuilder = New StringBuilder()


        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Id_cspc)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE " +
            "FROM [" + Me.QuerySource + "]" +
            " WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Fixed parameter order shared by insert and update: the twelve data columns in table order,
    ''' then the identity. GetInsertCommand relies on Id_cspc being appended last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_ControleSPCSerasa.Parameters.Empresa_cspc)
        cmd.Parameters.Append(_ControleSPCSerasa.Parameters.Obra_cspc)
        cmd.Parameters.Append(_ControleSPCSerasa.Parameters.NumVen_cspc)
        cmd.Parameters.Append(_ControleSPCSerasa.Parameters.TipoPar_cspc)
        cmd.Parameters.Append(_ControleSPCSerasa.Parameters.NumParc_cspc)
        cmd.Parameters.Append(_ControleSPCSerasa.Parameters.NumParcGer_cspc)
        cmd.Parameters.Append(_ControleSPCSerasa.Parameters.ValParc_cspc)
        cmd.Parameters.Append(_ControleSPCSerasa.Parameters.NumInt_cspc)
        cmd.Parameters.Append(_ControleSPCSerasa.Parameters.Status_cspc)
        cmd.Parameters.Append(_ControleSPCSerasa.Parameters.IdRegra_cspc)
        cmd.Parameters.Append(_ControleSPCSerasa.Parameters.UsrCad_cspc)
        cmd.Parameters.Append(_ControleSPCSerasa.Parameters.DataCad_cspc)

        ' Kept last on purpose. Moving it would shift every positional "?" in the insert text onto
        ' the wrong column.
        cmd.Parameters.Append(_ControleSPCSerasa.Parameters.Id_cspc)

    End Sub

    ''' <summary>
    ''' Id_cspc is the only primary-key column. GetWherePrimaryKey, FindByPrimaryKey and the delete
    ''' command all depend on this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Id_cspc} 'PrimaryKey
    End Function

    ''' <summary>
    ''' Id_cspc is also the identity column, which is why the insert leaves it out of the column
    ''' list and reads it back with SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Id_cspc
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so each
    ''' call costs Index moves. Index 3 ends on the fourth row. Index 0 or any negative value
    ''' ends on the first row. Index equal to or above RowCount steps RowCount - 1 times and
    ''' ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Stepping RowCount - 1 times from the first row leaves the cursor on the last row.
        If (Index >= Me.RowCount) Then
            Dim idx As Integer
            Me.Rewind()

            ' With RowCount 0, any Index of 0 or more lands in this branch, and the range 0 To -2
            ' runs no iterations, so the call only rewinds.
            For idx = 0 To Me.RowCount - 2

                Me.MoveNext()

            Next
            Return

        End If

        If (Index <= 0) Then

            Me.Rewind()
            Return
        End If

        Me.Rewind()

        Dim i As Integer

        For i = 0 To Index - 1

            Me.MoveNext()

        Next
    End Sub
    ''' <summary>
    ''' Created once per entity. On first read it is handed to the Query through SetJoins, so joins
    ''' added to this proxy are what that query sees afterwards.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                ' Runs only on the first read, so Query.SetJoins is called once with this same
                ' proxy instance.
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#Region "ValidaDadosCrud"


    ''' <summary>
    ''' Common gate run before AddNew, Insert and Alter. Any exception from the null checks is
    ''' rethrown with a bare Throw, which keeps its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objControleSPCSerasaInfo As ControleSPCSerasaInfo)

        Try

            ValidaDadosNotNull(objControleSPCSerasaInfo)


        Catch ex As Exception

            Throw

        End Try

    End Sub
    Private Sub ValidaDELETE(ByVal Id_cspc As Int64)
    End Sub

    ''' <summary>
    ''' Collects the names of all missing required values into one comma-separated string, each name
    ''' followed by a comma, and throws ExceptionValoresInvalidos once. A caller sees every missing
    ''' field together instead of one at a time.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objControleSPCSerasaInfo As ControleSPCSerasaInfo)


        Dim strListaCampos As String = ""

        Try

            ' Obra_cspc, TipoPar_cspc and UsrCad_cspc are tested with Is Nothing, so an empty
            ' string passes this check. Only a reference that was never assigned is reported.
            If objControleSPCSerasaInfo.Obra_cspc Is Nothing Then
                strListaCampos &= "Obra_cspc" & ","
            End If

            If objControleSPCSerasaInfo.TipoPar_cspc Is Nothing Then
                strListaCampos &= "TipoPar_cspc" & ","
            End If

            If objControleSPCSerasaInfo.UsrCad_cspc Is Nothing Then
                strListaCampos &= "UsrCad_cspc" & ","
            End If

            If objControleSPCSerasaInfo.DataCad_cspc = "#12:00:00 AM#" Then
                strListaCampos &= "DataCad_cspc" & ","
            End If

            ' Example: if Obra_cspc and UsrCad_cspc are Nothing, the exception gets
            ' "Obra_cspc,UsrCad_cspc,". When nothing is collected, the method returns normally.
            If strListaCampos <> "" Then
                Throw (New ExceptionValoresInvalidos("", strListaCampos))
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "Inserir, Deletar, Atualizar"

    ''' <summary>
    ''' Validates, then positions on the row to fill. If rows are loaded and one has the info's key,
    ''' that row is overwritten in place. Otherwise a new row is added. The copies below change the
    ''' in-memory row set only, and Id_cspc is never assigned here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objControleSPCSerasaInfo As ControleSPCSerasaInfo)
        Try

            ValidaDados(objControleSPCSerasaInfo)

            ' With an empty row set there is nothing to search, so a new row is added directly
            ' without calling FindByPrimaryKey.
            If Me.RowCount <> 0 Then


                ' FindByPrimaryKey uses the info object's key. If the view ends at EOF, no match
                ' was found and a new row is appended. If a match is found, the cursor stays on it
                ' and the assignments below replace its values.
                MyBase.FindByPrimaryKey(objControleSPCSerasaInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else

                MyBase.AddNew()

            End If

            ' Twelve columns are copied through the typed setters onto whichever row is current,
            ' the found one or the newly added one. The identity column is left to the database.
            Me.Empresa_cspc = objControleSPCSerasaInfo.Empresa_cspc
            Me.Obra_cspc = objControleSPCSerasaInfo.Obra_cspc
            Me.NumVen_cspc = objControleSPCSerasaInfo.NumVen_cspc
            Me.TipoPar_cspc = objControleSPCSerasaInfo.TipoPar_cspc
            Me.NumParc_cspc = objControleSPCSerasaInfo.NumParc_cspc
            Me.NumParcGer_cspc = objControleSPCSerasaInfo.NumParcGer_cspc
            Me.ValParc_cspc = objControleSPCSerasaInfo.ValParc_cspc
            Me.NumInt_cspc = objControleSPCSerasaInfo.NumInt_cspc
            Me.Status_cspc = objControleSPCSerasaInfo.Status_cspc
            Me.IdRegra_cspc = objControleSPCSerasaInfo.IdRegra_cspc
            Me.UsrCad_cspc = objControleSPCSerasaInfo.UsrCad_cspc
            Me.DataCad_cspc = objControleSPCSerasaInfo.DataCad_cspc


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info, lets the base class insert it, then returns the Id_cspc held by the info
    ''' object after the base Insert.
    ''' </summary>
    Public Function [Insert](ByVal objControleSPCSerasaInfo As ControleSPCSerasaInfo) As Integer
        Try
            ValidaDados(objControleSPCSerasaInfo)

            MyBase.[Insert](objControleSPCSerasaInfo)

            ' The returned value is read from the info object, so it reflects whatever the base
            ' Insert left in Id_cspc.
            Return objControleSPCSerasaInfo.Id_cspc

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Runs the same required-field checks as Insert before the base Alter applies the info's
    ''' values.
    ''' </summary>
    Public Sub Alter(ByVal objControleSPCSerasaInfo As ControleSPCSerasaInfo)
        Try

            ValidaDados(objControleSPCSerasaInfo)

            MyBase.Alter(objControleSPCSerasaInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload: it wraps the key in an info object whose other fields keep their
    ''' defaults and forwards to Delete(info). Only Id_cspc is needed there.
    ''' </summary>
    Public Sub Delete(ByVal Id_cspc As Int64)
        Try

            ValidaDELETE(Id_cspc)

            Dim ControleSPCSerasaVO As New ControleSPCSerasaInfo()
            ControleSPCSerasaVO.Id_cspc = Id_cspc

            ' Overload resolution picks Delete(ControleSPCSerasaInfo), so the database delete and
            ' local row removal happen in that method.
            Delete(ControleSPCSerasaVO)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the row from the database through the base class, then also removes the matching row
    ''' from the loaded row set. Callers holding this entity therefore stop seeing the deleted
    ''' record without a reload.
    ''' </summary>
    Public Sub Delete(ByVal objControleSPCSerasaInfo As ControleSPCSerasaInfo)
        Dim _objControleSPCSerasa As ControleSPCSerasa = New ControleSPCSerasa()

        Try
            ValidaDELETE(objControleSPCSerasaInfo.Id_cspc)

            ' The database delete comes first. If it throws, the local row set is left untouched
            ' and the exception propagates.
            MyBase.Delete(objControleSPCSerasaInfo)

            ' With no rows loaded, there is no local copy to remove, and position and filter are
            ' left alone.
            If Me.RowCount <> 0 Then

                ' Saves the cursor position and filter before FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro below puts them back, so the caller's view is not shifted
                ' by the search.
                Me.ArmazenarPosicaoEFiltro()

                Dim ControleSPCSerasaVO As New ControleSPCSerasaInfo()
                ControleSPCSerasaVO.Id_cspc = objControleSPCSerasaInfo.Id_cspc
                ' The search uses a fresh info object carrying only the key, so it matches on
                ' Id_cspc regardless of the other values in the argument.
                MyBase.FindByPrimaryKey(ControleSPCSerasaVO)

                If Me.DefaultView.EOF = False Then

                    ' Only runs when the key was found. The current row is deleted, and
                    ' AcceptChanges on the same row commits that removal locally, so a later save
                    ' does not issue a second delete for it.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)

                End If

                ' Restores the saved position and filter whether or not a local row was found and
                ' removed.
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Retornar Info"

    ''' <summary>
    ''' Copies the current row into a new info object. With no current row, where BOF or EOF is
    ''' true, no column is read and the object comes back with its default values.
    ''' </summary>
    Public Function GetInfoData() As ControleSPCSerasaInfo
        Dim objControleSPCSerasaInfo As New ControleSPCSerasaInfo()

        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

            objControleSPCSerasaInfo.Id_cspc = Me.Id_cspc
            objControleSPCSerasaInfo.Empresa_cspc = Me.Empresa_cspc
            objControleSPCSerasaInfo.Obra_cspc = Me.Obra_cspc
            objControleSPCSerasaInfo.NumVen_cspc = Me.NumVen_cspc
            objControleSPCSerasaInfo.TipoPar_cspc = Me.TipoPar_cspc
            objControleSPCSerasaInfo.NumParc_cspc = Me.NumParc_cspc
            objControleSPCSerasaInfo.NumParcGer_cspc = Me.NumParcGer_cspc
            objControleSPCSerasaInfo.ValParc_cspc = Me.ValParc_cspc
            objControleSPCSerasaInfo.NumInt_cspc = Me.NumInt_cspc
            objControleSPCSerasaInfo.Status_cspc = Me.Status_cspc
            objControleSPCSerasaInfo.IdRegra_cspc = Me.IdRegra_cspc
            objControleSPCSerasaInfo.UsrCad_cspc = Me.UsrCad_cspc
            objControleSPCSerasaInfo.DataCad_cspc = Me.DataCad_cspc

        End If

        Return objControleSPCSerasaInfo

    End Function

#End Region


#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADO parameter of each column, with name, SQL type and size.
    ''' CriaADODBAParameter is called on every read, so no parameter object is stored in this class.
    ''' Insert, update, delete, Load and every clause builder take their parameters from here.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters


        Public Shared ReadOnly Property Id_cspc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Id_cspc", SqlDbType.BigInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_cspc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cspc", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_cspc() As UAUADODB.Parameter
            Get
                ' Obra_cspc is declared as VarChar with size 5, TipoPar_cspc with 3 and
                ' UsrCad_cspc with 8. The numeric and date parameters pass size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_cspc", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumVen_cspc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVen_cspc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoPar_cspc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_cspc", SqlDbType.VarChar, 3)
            End Get
        End Property
        Public Shared ReadOnly Property NumParc_cspc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_cspc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumParcGer_cspc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_cspc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValParc_cspc() As UAUADODB.Parameter
            Get
                ' Unlike the others, this parameter is created from DataTypeEnum.adDouble and
                ' passes two numeric arguments, 18 and 2, to the helper overload.
                Return UAUADODBUtil.CriaADODBAParameter("@ValParc_cspc", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property
        Public Shared ReadOnly Property NumInt_cspc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumInt_cspc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Status_cspc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_cspc", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IdRegra_cspc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IdRegra_cspc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_cspc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cspc", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_cspc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cspc", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' COM-visible wrapper that returns the same strings as ColumnNames through instance
    ''' properties, reached through ColumnNamesCOM. Its values must stay in step with the constants.
    ''' </summary>
    <ComClass()> _
    Public Class ControleSPCSerasaColumnNames

        Public ReadOnly Property Id_cspc() As String
            Get
                Return ColumnNames.Id_cspc
            End Get
        End Property
        Public ReadOnly Property Empresa_cspc() As String
            Get
                Return ColumnNames.Empresa_cspc
            End Get
        End Property
        Public ReadOnly Property Obra_cspc() As String
            Get
                Return ColumnNames.Obra_cspc
            End Get
        End Property
        Public ReadOnly Property NumVen_cspc() As String
            Get
                Return ColumnNames.NumVen_cspc
            End Get
        End Property
        Public ReadOnly Property TipoPar_cspc() As String
            Get
                Return ColumnNames.TipoPar_cspc
            End Get
        End Property
        Public ReadOnly Property NumParc_cspc() As String
            Get
                Return ColumnNames.NumParc_cspc
            End Get
        End Property
        Public ReadOnly Property NumParcGer_cspc() As String
            Get
                Return ColumnNames.NumParcGer_cspc
            End Get
        End Property
        Public ReadOnly Property ValParc_cspc() As String
            Get
                Return ColumnNames.ValParc_cspc
            End Get
        End Property
        Public ReadOnly Property NumInt_cspc() As String
            Get
                Return ColumnNames.NumInt_cspc
            End Get
        End Property
        Public ReadOnly Property Status_cspc() As String
            Get
                Return ColumnNames.Status_cspc
            End Get
        End Property
        Public ReadOnly Property IdRegra_cspc() As String
            Get
                Return ColumnNames.IdRegra_cspc
            End Get
        End Property
        Public ReadOnly Property UsrCad_cspc() As String
            Get
                Return ColumnNames.UsrCad_cspc
            End Get
        End Property
        Public ReadOnly Property DataCad_cspc() As String
            Get
                Return ColumnNames.DataCad_cspc
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names as compile-time constants. Each equals its parameter name without the "@",
    ''' which GetInsertCommand relies on when it derives column names by stripping that prefix.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Id_cspc As String = "Id_cspc"
        Public Const Empresa_cspc As String = "Empresa_cspc"
        Public Const Obra_cspc As String = "Obra_cspc"
        Public Const NumVen_cspc As String = "NumVen_cspc"
        Public Const TipoPar_cspc As String = "TipoPar_cspc"
        Public Const NumParc_cspc As String = "NumParc_cspc"
        Public Const NumParcGer_cspc As String = "NumParcGer_cspc"
        Public Const ValParc_cspc As String = "ValParc_cspc"
        Public Const NumInt_cspc As String = "NumInt_cspc"
        Public Const Status_cspc As String = "Status_cspc"
        Public Const IdRegra_cspc As String = "IdRegra_cspc"
        Public Const UsrCad_cspc As String = "UsrCad_cspc"
        Public Const DataCad_cspc As String = "DataCad_cspc"

    End Class
#End Region

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column, and every typed property passes its slot to
    ''' GetField. It has thirteen entries, one for each column.
    ''' </summary>
    Private Class MyFields
        Public Property Id_cspc() As UAUADODB.Field
        Public Property Empresa_cspc() As UAUADODB.Field
        Public Property Obra_cspc() As UAUADODB.Field
        Public Property NumVen_cspc() As UAUADODB.Field
        Public Property TipoPar_cspc() As UAUADODB.Field
        Public Property NumParc_cspc() As UAUADODB.Field
        Public Property NumParcGer_cspc() As UAUADODB.Field
        Public Property ValParc_cspc() As UAUADODB.Field
        Public Property NumInt_cspc() As UAUADODB.Field
        Public Property Status_cspc() As UAUADODB.Field
        Public Property IdRegra_cspc() As UAUADODB.Field
        Public Property UsrCad_cspc() As UAUADODB.Field
        Public Property DataCad_cspc() As UAUADODB.Field

        ' END MyFields
    End Class

#Region "WhereClause"
    ''' <summary>
    ''' Fluent builder for WHERE conditions on this entity's Query. The column properties create an
    ''' equality parameter on first read and cache it, so repeated reads configure the same
    ''' condition until WhereClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"


        ''' <summary>
        ''' Makes a new WhereParameter on every property read and registers it on the entity's Query
        ''' under QuerySource with the Equal operand. Reading the same column twice through TearOff
        ''' therefore adds two separate conditions.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter


            Public Sub New(ByVal clause As _ControleSPCSerasa.WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Id_cspc() As WhereParameter
                Get
                    ' Built from the column constant and its Parameters definition, so the
                    ' condition's SQL type and size match the rest of the class.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_cspc, Parameters.Id_cspc, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property adds
                    ' the condition to the query. The call receives the table name so the
                    ' parameter is tied to ControleSPCSerasa.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cspc, Parameters.Empresa_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obra_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cspc, Parameters.Obra_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumVen_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVen_cspc, Parameters.NumVen_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoPar_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_cspc, Parameters.TipoPar_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumParc_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_cspc, Parameters.NumParc_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumParcGer_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_cspc, Parameters.NumParcGer_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValParc_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValParc_cspc, Parameters.ValParc_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumInt_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumInt_cspc, Parameters.NumInt_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Status_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_cspc, Parameters.Status_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property IdRegra_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IdRegra_cspc, Parameters.IdRegra_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cspc, Parameters.UsrCad_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_cspc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cspc, Parameters.DataCad_cspc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As _ControleSPCSerasa.WhereClause

        End Class
#End Region

        ''' <summary>
        ''' Cached access: the first read calls TearOff, which registers the condition, and later
        ''' reads return that same WhereParameter without registering again. The other column
        ''' properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Id_cspc() As WhereParameter
            Get
                If Me._Id_cspc_W Is Nothing Then
                    Me._Id_cspc_W = TearOff.Id_cspc
                End If
                Return Me._Id_cspc_W
            End Get
        End Property
        Public ReadOnly Property Empresa_cspc() As WhereParameter
            Get
                If Me._Empresa_cspc_W Is Nothing Then
                    Me._Empresa_cspc_W = TearOff.Empresa_cspc
                End If
                Return Me._Empresa_cspc_W
            End Get
        End Property
        Public ReadOnly Property Obra_cspc() As WhereParameter
            Get
                If Me._Obra_cspc_W Is Nothing Then
                    Me._Obra_cspc_W = TearOff.Obra_cspc
                End If
                Return Me._Obra_cspc_W
            End Get
        End Property
        Public ReadOnly Property NumVen_cspc() As WhereParameter
            Get
                If Me._NumVen_cspc_W Is Nothing Then
                    Me._NumVen_cspc_W = TearOff.NumVen_cspc
                End If
                Return Me._NumVen_cspc_W
            End Get
        End Property
        Public ReadOnly Property TipoPar_cspc() As WhereParameter
            Get
                If Me._TipoPar_cspc_W Is Nothing Then
                    Me._TipoPar_cspc_W = TearOff.TipoPar_cspc
                End If
                Return Me._TipoPar_cspc_W
            End Get
        End Property
        Public ReadOnly Property NumParc_cspc() As WhereParameter
            Get
                If Me._NumParc_cspc_W Is Nothing Then
                    Me._NumParc_cspc_W = TearOff.NumParc_cspc
                End If
                Return Me._NumParc_cspc_W
            End Get
        End Property
        Public ReadOnly Property NumParcGer_cspc() As WhereParameter
            Get
                If Me._NumParcGer_cspc_W Is Nothing Then
                    Me._NumParcGer_cspc_W = TearOff.NumParcGer_cspc
                End If
                Return Me._NumParcGer_cspc_W
            End Get
        End Property
        Public ReadOnly Property ValParc_cspc() As WhereParameter
            Get
                If Me._ValParc_cspc_W Is Nothing Then
                    Me._ValParc_cspc_W = TearOff.ValParc_cspc
                End If
                Return Me._ValParc_cspc_W
            End Get
        End Property
        Public ReadOnly Property NumInt_cspc() As WhereParameter
            Get
                If Me._NumInt_cspc_W Is Nothing Then
                    Me._NumInt_cspc_W = TearOff.NumInt_cspc
                End If
                Return Me._NumInt_cspc_W
            End Get
        End Property
        Public ReadOnly Property Status_cspc() As WhereParameter
            Get
                If Me._Status_cspc_W Is Nothing Then
                    Me._Status_cspc_W = TearOff.Status_cspc
                End If
                Return Me._Status_cspc_W
            End Get
        End Property
        Public ReadOnly Property IdRegra_cspc() As WhereParameter
            Get
                If Me._IdRegra_cspc_W Is Nothing Then
                    Me._IdRegra_cspc_W = TearOff.IdRegra_cspc
                End If
                Return Me._IdRegra_cspc_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_cspc() As WhereParameter
            Get
                If Me._UsrCad_cspc_W Is Nothing Then
                    Me._UsrCad_cspc_W = TearOff.UsrCad_cspc
                End If
                Return Me._UsrCad_cspc_W
            End Get
        End Property
        Public ReadOnly Property DataCad_cspc() As WhereParameter
            Get
                If Me._DataCad_cspc_W Is Nothing Then
                    Me._DataCad_cspc_W = TearOff.DataCad_cspc
                End If
                Return Me._DataCad_cspc_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches for the WhereParameter objects handed out above. Nothing means the
        ''' column has no condition yet in this clause.
        ''' </summary>
        Private _Id_cspc_W As WhereParameter = Nothing
        Private _Empresa_cspc_W As WhereParameter = Nothing
        Private _Obra_cspc_W As WhereParameter = Nothing
        Private _NumVen_cspc_W As WhereParameter = Nothing
        Private _TipoPar_cspc_W As WhereParameter = Nothing
        Private _NumParc_cspc_W As WhereParameter = Nothing
        Private _NumParcGer_cspc_W As WhereParameter = Nothing
        Private _ValParc_cspc_W As WhereParameter = Nothing
        Private _NumInt_cspc_W As WhereParameter = Nothing
        Private _Status_cspc_W As WhereParameter = Nothing
        Private _IdRegra_cspc_W As WhereParameter = Nothing
        Private _UsrCad_cspc_W As WhereParameter = Nothing
        Private _DataCad_cspc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached condition and flushes all WHERE parameters from the Query. Both
        ''' steps are needed: clearing only the caches would leave old conditions in the query, and
        ''' flushing only the query would let the cached properties return parameters no longer
        ''' registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Id_cspc_W = Nothing
            _Empresa_cspc_W = Nothing
            _Obra_cspc_W = Nothing
            _NumVen_cspc_W = Nothing
            _TipoPar_cspc_W = Nothing
            _NumParc_cspc_W = Nothing
            _NumParcGer_cspc_W = Nothing
            _ValParc_cspc_W = Nothing
            _NumInt_cspc_W = Nothing
            _Status_cspc_W = Nothing
            _IdRegra_cspc_W = Nothing
            _UsrCad_cspc_W = Nothing
            _DataCad_cspc_W = Nothing
            ' This runs after the caches are cleared, so the next read of any column property
            ' registers a fresh condition.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives the conditions. TearOffWhereParameter reaches it through
        ''' its _clause reference.
        ''' </summary>
        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily and reused, so all column reads share one tear-off bound to this clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class
#End Region


    ''' <summary>
    ''' Counterpart of WhereClause for aggregate columns: each property creates an
    ''' AggregateParameter through its tear-off, registers it with the Query through
    ''' AddAggregateParameter, and caches it until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause


#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Every read creates and registers a new AggregateParameter. Unlike the where tear-off, no
        ''' table name is passed when registering.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter


            Public Sub New(ByVal clause As _ControleSPCSerasa.AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Id_cspc() As AggregateParameter
                Get
                    ' The variable is named where, but the object is an AggregateParameter added
                    ' to the aggregate list rather than the WHERE list.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_cspc, Parameters.Id_cspc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_cspc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cspc, Parameters.Empresa_cspc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cspc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cspc, Parameters.Obra_cspc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVen_cspc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_cspc, Parameters.NumVen_cspc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_cspc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_cspc, Parameters.TipoPar_cspc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_cspc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_cspc, Parameters.NumParc_cspc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_cspc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_cspc, Parameters.NumParcGer_cspc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValParc_cspc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValParc_cspc, Parameters.ValParc_cspc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumInt_cspc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumInt_cspc, Parameters.NumInt_cspc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_cspc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_cspc, Parameters.Status_cspc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdRegra_cspc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdRegra_cspc, Parameters.IdRegra_cspc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cspc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cspc, Parameters.UsrCad_cspc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cspc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cspc, Parameters.DataCad_cspc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As _ControleSPCSerasa.AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The first read registers the aggregate through TearOff, and later reads reuse it. Each
        ''' column below follows the same pattern.
        ''' </summary>
        Public ReadOnly Property Id_cspc() As AggregateParameter
            Get
                If Me._Id_cspc_W Is Nothing Then
                    Me._Id_cspc_W = TearOff.Id_cspc
                End If
                Return Me._Id_cspc_W
            End Get
        End Property

        Public ReadOnly Property Empresa_cspc() As AggregateParameter
            Get
                If Me._Empresa_cspc_W Is Nothing Then
                    Me._Empresa_cspc_W = TearOff.Empresa_cspc
                End If
                Return Me._Empresa_cspc_W
            End Get
        End Property

        Public ReadOnly Property Obra_cspc() As AggregateParameter
            Get
                If Me._Obra_cspc_W Is Nothing Then
                    Me._Obra_cspc_W = TearOff.Obra_cspc
                End If
                Return Me._Obra_cspc_W
            End Get
        End Property

        Public ReadOnly Property NumVen_cspc() As AggregateParameter
            Get
                If Me._NumVen_cspc_W Is Nothing Then
                    Me._NumVen_cspc_W = TearOff.NumVen_cspc
                End If
                Return Me._NumVen_cspc_W
            End Get
        End Property

        Public ReadOnly Property TipoPar_cspc() As AggregateParameter
            Get
                If Me._TipoPar_cspc_W Is Nothing Then
                    Me._TipoPar_cspc_W = TearOff.TipoPar_cspc
                End If
                Return Me._TipoPar_cspc_W
            End Get
        End Property

        Public ReadOnly Property NumParc_cspc() As AggregateParameter
            Get
                If Me._NumParc_cspc_W Is Nothing Then
                    Me._NumParc_cspc_W = TearOff.NumParc_cspc
                End If
                Return Me._NumParc_cspc_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_cspc() As AggregateParameter
            Get
                If Me._NumParcGer_cspc_W Is Nothing Then
                    Me._NumParcGer_cspc_W = TearOff.NumParcGer_cspc
                End If
                Return Me._NumParcGer_cspc_W
            End Get
        End Property

        Public ReadOnly Property ValParc_cspc() As AggregateParameter
            Get
                If Me._ValParc_cspc_W Is Nothing Then
                    Me._ValParc_cspc_W = TearOff.ValParc_cspc
                End If
                Return Me._ValParc_cspc_W
            End Get
        End Property

        Public ReadOnly Property NumInt_cspc() As AggregateParameter
            Get
                If Me._NumInt_cspc_W Is Nothing Then
                    Me._NumInt_cspc_W = TearOff.NumInt_cspc
                End If
                Return Me._NumInt_cspc_W
            End Get
        End Property

        Public ReadOnly Property Status_cspc() As AggregateParameter
            Get
                If Me._Status_cspc_W Is Nothing Then
                    Me._Status_cspc_W = TearOff.Status_cspc
                End If
                Return Me._Status_cspc_W
            End Get
        End Property

        Public ReadOnly Property IdRegra_cspc() As AggregateParameter
            Get
                If Me._IdRegra_cspc_W Is Nothing Then
                    Me._IdRegra_cspc_W = TearOff.IdRegra_cspc
                End If
                Return Me._IdRegra_cspc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cspc() As AggregateParameter
            Get
                If Me._UsrCad_cspc_W Is Nothing Then
                    Me._UsrCad_cspc_W = TearOff.UsrCad_cspc
                End If
                Return Me._UsrCad_cspc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cspc() As AggregateParameter
            Get
                If Me._DataCad_cspc_W Is Nothing Then
                    Me._DataCad_cspc_W = TearOff.DataCad_cspc
                End If
                Return Me._DataCad_cspc_W
            End Get
        End Property


        Private _Id_cspc_W As AggregateParameter = Nothing
        Private _Empresa_cspc_W As AggregateParameter = Nothing
        Private _Obra_cspc_W As AggregateParameter = Nothing
        Private _NumVen_cspc_W As AggregateParameter = Nothing
        Private _TipoPar_cspc_W As AggregateParameter = Nothing
        Private _NumParc_cspc_W As AggregateParameter = Nothing
        Private _NumParcGer_cspc_W As AggregateParameter = Nothing
        Private _ValParc_cspc_W As AggregateParameter = Nothing
        Private _NumInt_cspc_W As AggregateParameter = Nothing
        Private _Status_cspc_W As AggregateParameter = Nothing
        Private _IdRegra_cspc_W As AggregateParameter = Nothing
        Private _UsrCad_cspc_W As AggregateParameter = Nothing
        Private _DataCad_cspc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the thirteen cached aggregates and flushes the Query's aggregate parameters, so
        ''' the clause and the query agree that no aggregates remain.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Id_cspc_W = Nothing
            _Empresa_cspc_W = Nothing
            _Obra_cspc_W = Nothing
            _NumVen_cspc_W = Nothing
            _TipoPar_cspc_W = Nothing
            _NumParc_cspc_W = Nothing
            _NumParcGer_cspc_W = Nothing
            _ValParc_cspc_W = Nothing
            _NumInt_cspc_W = Nothing
            _Status_cspc_W = Nothing
            _IdRegra_cspc_W = Nothing
            _UsrCad_cspc_W = Nothing
            _DataCad_cspc_W = Nothing
            ' Flushing after the caches are cleared means the next property read adds a new
            ' aggregate rather than returning a stale one.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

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
    ''' Join conditions for ControleSPCSerasa when it appears as a joined table. It wraps a
    ''' JoinParameter, whose JoinConditions dictionary is keyed by column name or by alias, and
    ''' whose result-column list decides which of the joined table's columns are returned.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause


#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Unlike the where tear-off, these getters first look up the column in JoinConditions and
        ''' reuse an existing condition. Reading the same column twice never adds a duplicate.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter


            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Id_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' The key is the bare column name, for example "Obra_cspc". A condition added
                    ' by AddJoinCondition without a FromJoinClause uses the same key, so the two
                    ' paths find each other's entries.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Id_cspc) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Id_cspc)
                    Else
                        ' New conditions use the Equal operand and name ControleSPCSerasa as their
                        ' table, while the other arguments are empty or Nothing.
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Id_cspc, Parameters.Id_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleSPCSerasa")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cspc) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Empresa_cspc)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Empresa_cspc, Parameters.Empresa_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleSPCSerasa")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_cspc) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Obra_cspc)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Obra_cspc, Parameters.Obra_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleSPCSerasa")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVen_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVen_cspc) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumVen_cspc)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumVen_cspc, Parameters.NumVen_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleSPCSerasa")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPar_cspc) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.TipoPar_cspc)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TipoPar_cspc, Parameters.TipoPar_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleSPCSerasa")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParc_cspc) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumParc_cspc)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumParc_cspc, Parameters.NumParc_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleSPCSerasa")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_cspc) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumParcGer_cspc)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumParcGer_cspc, Parameters.NumParcGer_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleSPCSerasa")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property ValParc_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValParc_cspc) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.ValParc_cspc)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ValParc_cspc, Parameters.ValParc_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleSPCSerasa")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property NumInt_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumInt_cspc) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumInt_cspc)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumInt_cspc, Parameters.NumInt_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleSPCSerasa")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_cspc) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Status_cspc)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Status_cspc, Parameters.Status_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleSPCSerasa")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property IdRegra_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.IdRegra_cspc) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.IdRegra_cspc)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.IdRegra_cspc, Parameters.IdRegra_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleSPCSerasa")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cspc) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_cspc)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_cspc, Parameters.UsrCad_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleSPCSerasa")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cspc) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_cspc)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_cspc, Parameters.DataCad_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ControleSPCSerasa")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property


            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy.Item builds a new JoinClause on every call,
        ''' so this cache does not survive between lookups, but the tear-off's dictionary lookup
        ''' still returns the same condition.
        ''' </summary>
        Public ReadOnly Property Id_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Id_cspc_J Is Nothing Then
                    Me._Id_cspc_J = TearOff.Id_cspc
                End If
                Return Me._Id_cspc_J
            End Get
        End Property

        Public ReadOnly Property Empresa_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Empresa_cspc_J Is Nothing Then
                    Me._Empresa_cspc_J = TearOff.Empresa_cspc
                End If
                Return Me._Empresa_cspc_J
            End Get
        End Property

        Public ReadOnly Property Obra_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Obra_cspc_J Is Nothing Then
                    Me._Obra_cspc_J = TearOff.Obra_cspc
                End If
                Return Me._Obra_cspc_J
            End Get
        End Property

        Public ReadOnly Property NumVen_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumVen_cspc_J Is Nothing Then
                    Me._NumVen_cspc_J = TearOff.NumVen_cspc
                End If
                Return Me._NumVen_cspc_J
            End Get
        End Property

        Public ReadOnly Property TipoPar_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._TipoPar_cspc_J Is Nothing Then
                    Me._TipoPar_cspc_J = TearOff.TipoPar_cspc
                End If
                Return Me._TipoPar_cspc_J
            End Get
        End Property

        Public ReadOnly Property NumParc_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumParc_cspc_J Is Nothing Then
                    Me._NumParc_cspc_J = TearOff.NumParc_cspc
                End If
                Return Me._NumParc_cspc_J
            End Get
        End Property

        Public ReadOnly Property NumParcGer_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumParcGer_cspc_J Is Nothing Then
                    Me._NumParcGer_cspc_J = TearOff.NumParcGer_cspc
                End If
                Return Me._NumParcGer_cspc_J
            End Get
        End Property

        Public ReadOnly Property ValParc_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValParc_cspc_J Is Nothing Then
                    Me._ValParc_cspc_J = TearOff.ValParc_cspc
                End If
                Return Me._ValParc_cspc_J
            End Get
        End Property

        Public ReadOnly Property NumInt_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumInt_cspc_J Is Nothing Then
                    Me._NumInt_cspc_J = TearOff.NumInt_cspc
                End If
                Return Me._NumInt_cspc_J
            End Get
        End Property

        Public ReadOnly Property Status_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Status_cspc_J Is Nothing Then
                    Me._Status_cspc_J = TearOff.Status_cspc
                End If
                Return Me._Status_cspc_J
            End Get
        End Property

        Public ReadOnly Property IdRegra_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._IdRegra_cspc_J Is Nothing Then
                    Me._IdRegra_cspc_J = TearOff.IdRegra_cspc
                End If
                Return Me._IdRegra_cspc_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._UsrCad_cspc_J Is Nothing Then
                    Me._UsrCad_cspc_J = TearOff.UsrCad_cspc
                End If
                Return Me._UsrCad_cspc_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataCad_cspc_J Is Nothing Then
                    Me._DataCad_cspc_J = TearOff.DataCad_cspc
                End If
                Return Me._DataCad_cspc_J
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches of conditions already fetched through TearOff. ClearJoinConditions
        ''' resets them along with the dictionary.
        ''' </summary>
        Private _Id_cspc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Empresa_cspc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Obra_cspc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumVen_cspc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoPar_cspc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumParc_cspc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumParcGer_cspc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValParc_cspc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumInt_cspc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Status_cspc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _IdRegra_cspc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrCad_cspc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCad_cspc_J As Talledex.UAU.DAL.JoinCondition = Nothing


        ''' <summary>
        ''' Adds a column of the joined table to the query's result through the JoinParameter.
        ''' ClearResultColumn empties that list again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Empties the JoinParameter's condition dictionary and every cached property. Clearing
        ''' only one of them would leave the cached properties returning conditions that are no
        ''' longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Id_cspc_J = Nothing
            Me._Empresa_cspc_J = Nothing
            Me._Obra_cspc_J = Nothing
            Me._NumVen_cspc_J = Nothing
            Me._TipoPar_cspc_J = Nothing
            Me._NumParc_cspc_J = Nothing
            Me._NumParcGer_cspc_J = Nothing
            Me._ValParc_cspc_J = Nothing
            Me._NumInt_cspc_J = Nothing
            Me._Status_cspc_J = Nothing
            Me._IdRegra_cspc_J = Nothing
            Me._UsrCad_cspc_J = Nothing
            Me._DataCad_cspc_J = Nothing
        End Sub

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        ''' <summary>
        ''' The JoinParameter passed in is shared, not copied. Conditions and result columns added
        ''' through this clause change that object directly.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Adds or reuses a join condition on this clause's JoinParameter. The key depends on
        ''' FromJoinClause: Nothing gives the bare column name from ColumnParameter, and a clause
        ''' gives an alias-qualified column. An existing key returns its stored condition, so the
        ''' Operand argument is ignored for it.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _ControleSPCSerasa.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim NomeAlias As String
            ' Example: with no FromJoinClause and the parameter "@NumVen_cspc", the key is
            ' "NumVen_cspc", the same key the tear-off properties use.
            If FromJoinClause Is Nothing Then
                NomeAlias = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: a FromJoinClause whose JoinedAlias is "c" and the parameter
                ' "@Obra_cspc" give "[c].[Obra_cspc]". The same column joined from two different
                ' aliases therefore becomes two separate conditions.
                NomeAlias = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            Dim result As Talledex.UAU.DAL.JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(NomeAlias) Then
                result = Me._joinparameter.JoinConditions.Item(NomeAlias)
            Else
                ' The table argument is Nothing here, unlike the tear-off conditions, which name
                ' ControleSPCSerasa. The qualifier comes from the alias built into the key
                ' instead.
                result = New Talledex.UAU.DAL.JoinCondition(NomeAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(result)
            End If
            Return result
        End Function

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' The tear-off is built on the shared JoinParameter rather than on this clause, so any
        ''' clause wrapping the same parameter sees the same conditions.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The join list registered with the Query by the Joins property. Its default indexer turns a
    ''' stored JoinParameter into a typed JoinClause for this table.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing when no join was stored under JoinedAlias, so callers must check before
        ''' using the result.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As _ControleSPCSerasa.JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every lookup around the stored JoinParameter.
                    ' Two lookups for the same alias give different wrappers that share the same
                    ' conditions.
                    Return New _ControleSPCSerasa.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

End Class
