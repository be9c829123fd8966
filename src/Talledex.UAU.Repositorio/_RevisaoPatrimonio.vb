' Maps the RevisaoPatrimonio table onto an ADO-backed entity derived from SqlClientEntity. Each
' column gets a typed property, a string twin that reads and writes SQL null as an empty string, a
' parameter factory and name constants. Rows come in through LoadAll or LoadByPrimaryKey and leave
' as a RevisaoPatrimonioInfo through GetInfoData. They are written from an info object by AddNew,
' Insert, Alter and Delete, and the first three run ValidaDadosNotNull beforehand. The insert,
' update and delete commands share one parameter list, while the nested Where, Aggregate and Join
' helpers are created lazily and register their conditions on the base Query.
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Diagnostics.CodeAnalysis

Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' Every typed and string property reads or writes the current row of the loaded recordset. Their
''' results therefore depend on where a load, Rewind, MoveNext, Item or FindByPrimaryKey last left
''' the cursor, and GetInfoData and the info-based Delete both rely on that positioning.
''' </summary>
Public MustInherit Class _RevisaoPatrimonio
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one slot per column. Each property passes its slot together with the literal column
    ''' name to GetField, so renaming a column means changing the slot, the name string, the
    ''' Parameters entry and both column-name classes together.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until the Where property is first read. From then on the same instance serves
    ''' every later read for the life of this entity, and it keeps its cached per-column conditions.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate and reused afterwards, in the same way as the where
    ''' clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on the first read of Joins, which is also when it is handed to the Query. Until then
    ''' no join list is registered for this entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' QuerySource is the table name spliced into every SELECT, INSERT and DELETE text built in
        ' this class. It is also the source name under which where conditions are registered.
        Me.QuerySource = "RevisaoPatrimonio"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' Passes a Nothing parameter list and an unbracketed table name, which gives SELECT * FROM
        ' RevisaoPatrimonio with no filter. Every row of the table is loaded into the recordset,
        ' and the Boolean result is whatever LoadFromSql reports.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row matching both key values. It returns the Boolean that LoadFromSql reports for
    ''' the composed statement.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodRevGer_RevPat As Integer, ByVal NumPat_RevPat As Integer) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        ' NumPat_RevPat is added first, then CodRevGer_RevPat. The same list feeds
        ' CriaDeclaracaoParametros and is then passed to LoadFromSql, so both see the two values
        ' in that order.
        parametros.Add(Parameters.NumPat_RevPat, NumPat_RevPat)
        parametros.Add(Parameters.CodRevGer_RevPat, CodRevGer_RevPat)
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' WHERE is appended while strWhere is still an empty string. The key condition text from
        ' GetWherePrimaryKey is joined on only at the LoadFromSql call. The final statement is
        ' therefore the declaration text, then the SELECT ending in WHERE, then the key condition.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSql & strWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As RevisaoPatrimonioColumnNames
        ' A Static local in an instance function lives as long as this object. Each entity builds
        ' one RevisaoPatrimonioColumnNames on its first call and returns that same instance on
        ' every later call.
        Static objColumnNames As RevisaoPatrimonioColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New RevisaoPatrimonioColumnNames()
        End If
        Return objColumnNames
    End Function

#Region "Properties"

    ''' <summary>
    ''' Each typed property converts through the base class's Get or Set helper for its type. A
    ''' caller who must tell a null column from a stored value should test IsColumnNull first, as
    ''' GetInfoData does, or use the s_ twin.
    ''' </summary>
    Public Overridable Property NumPat_RevPat() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPat_RevPat, "NumPat_RevPat"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPat_RevPat, "NumPat_RevPat"), Value)
        End Set
    End Property

    Public Overridable Property CodRevGer_RevPat() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodRevGer_RevPat, "CodRevGer_RevPat"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodRevGer_RevPat, "CodRevGer_RevPat"), Value)
        End Set
    End Property

    Public Overridable Property FreqUtilizacao_RevPat() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.FreqUtilizacao_RevPat, "FreqUtilizacao_RevPat"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.FreqUtilizacao_RevPat, "FreqUtilizacao_RevPat"), Value)
        End Set
    End Property

    Public Overridable Property AntUtilizacao_RevPat() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.AntUtilizacao_RevPat, "AntUtilizacao_RevPat"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.AntUtilizacao_RevPat, "AntUtilizacao_RevPat"), Value)
        End Set
    End Property

    Public Overridable Property FreqDia_RevPat() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.FreqDia_RevPat, "FreqDia_RevPat"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.FreqDia_RevPat, "FreqDia_RevPat"), Value)
        End Set
    End Property

    Public Overridable Property AntDia_RevPat() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.AntDia_RevPat, "AntDia_RevPat"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.AntDia_RevPat, "AntDia_RevPat"), Value)
        End Set
    End Property

    Public Overridable Property Instrucao_RevPat() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Instrucao_RevPat, "Instrucao_RevPat"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Instrucao_RevPat, "Instrucao_RevPat"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is a plain Boolean sent through a SQL bit parameter, so it cannot express null. Use
    ''' s_Status_RevPat or IsColumnNull to write or detect a null column.
    ''' </summary>
    Public Overridable Property Status_RevPat() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Status_RevPat, "Status_RevPat"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Status_RevPat, "Status_RevPat"), Value)
        End Set
    End Property

    Public Overridable Property HodoInicial_RevPat() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.HodoInicial_RevPat, "HodoInicial_RevPat"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.HodoInicial_RevPat, "HodoInicial_RevPat"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Sent as a SQL DateTime parameter. ValidaDadosNotNull checks the info object's value for this
    ''' column before AddNew, Insert or Alter write it.
    ''' </summary>
    Public Overridable Property DataInicial_RevPat() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicial_RevPat, "DataInicial_RevPat"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicial_RevPat, "DataInicial_RevPat"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte here and a TinyInt parameter below, so the column holds 0 to 255. A number outside
    ''' that range cannot be passed into this property at all.
    ''' </summary>
    Public Overridable Property Anexos_RevPat() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_RevPat, "Anexos_RevPat"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_RevPat, "Anexos_RevPat"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_RevPat() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_RevPat, "DataAlt_RevPat"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_RevPat, "DataAlt_RevPat"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The matching parameter is declared as VarChar with size 8.
    ''' </summary>
    Public Overridable Property UsrAlt_RevPat() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_RevPat, "UsrAlt_RevPat"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_RevPat, "UsrAlt_RevPat"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' On read, a null column gives String.Empty and anything else goes through GetIntegerAsString.
    ''' On write, an empty string nulls the column and anything else is parsed by SetIntegerAsString
    ''' and stored through NumPat_RevPat. So assigning "" and reading back returns "", not "0". The
    ''' other s_ properties follow the same pattern with their own type helpers.
    ''' </summary>
    Public Overridable Property s_NumPat_RevPat() As String
        Get
            If MyBase.IsColumnNull("NumPat_RevPat") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPat_RevPat, "NumPat_RevPat"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also makes the column null.
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumPat_RevPat")
            Else
                ' The value is written through the Overridable typed property rather than straight
                ' to the field. An override of NumPat_RevPat in a derived class therefore stays in
                ' the path.
                NumPat_RevPat = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodRevGer_RevPat() As String
        Get
            If MyBase.IsColumnNull("CodRevGer_RevPat") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodRevGer_RevPat, "CodRevGer_RevPat"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodRevGer_RevPat")
            Else
                CodRevGer_RevPat = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_FreqUtilizacao_RevPat() As String
        Get
            If MyBase.IsColumnNull("FreqUtilizacao_RevPat") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.FreqUtilizacao_RevPat, "FreqUtilizacao_RevPat"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("FreqUtilizacao_RevPat")
            Else
                FreqUtilizacao_RevPat = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AntUtilizacao_RevPat() As String
        Get
            If MyBase.IsColumnNull("AntUtilizacao_RevPat") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.AntUtilizacao_RevPat, "AntUtilizacao_RevPat"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AntUtilizacao_RevPat")
            Else
                AntUtilizacao_RevPat = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_FreqDia_RevPat() As String
        Get
            If MyBase.IsColumnNull("FreqDia_RevPat") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.FreqDia_RevPat, "FreqDia_RevPat"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("FreqDia_RevPat")
            Else
                FreqDia_RevPat = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AntDia_RevPat() As String
        Get
            If MyBase.IsColumnNull("AntDia_RevPat") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.AntDia_RevPat, "AntDia_RevPat"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AntDia_RevPat")
            Else
                AntDia_RevPat = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Instrucao_RevPat() As String
        Get
            If MyBase.IsColumnNull("Instrucao_RevPat") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Instrucao_RevPat, "Instrucao_RevPat"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Instrucao_RevPat")
            Else
                ' An empty string always means null, so this setter cannot store a zero-length
                ' instruction. Assigning "" writes a database null, and reading that null back
                ' yields "" again.
                Instrucao_RevPat = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_RevPat() As String
        Get
            If MyBase.IsColumnNull("Status_RevPat") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Status_RevPat, "Status_RevPat"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Status_RevPat")
            Else
                ' Which text spellings are accepted is decided inside SetBooleanAsString. An empty
                ' string still means null here, never False.
                Status_RevPat = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_HodoInicial_RevPat() As String
        Get
            If MyBase.IsColumnNull("HodoInicial_RevPat") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.HodoInicial_RevPat, "HodoInicial_RevPat"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("HodoInicial_RevPat")
            Else
                HodoInicial_RevPat = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataInicial_RevPat() As String
        Get
            If MyBase.IsColumnNull("DataInicial_RevPat") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicial_RevPat, "DataInicial_RevPat"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataInicial_RevPat")
            Else
                ' A blank string nulls DataInicial_RevPat through this setter. The info-based
                ' AddNew, Insert and Alter paths instead run ValidaDadosNotNull on this column
                ' before writing.
                DataInicial_RevPat = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_RevPat() As String
        Get
            If MyBase.IsColumnNull("Anexos_RevPat") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_RevPat, "Anexos_RevPat"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Anexos_RevPat")
            Else
                ' The parsed value is assigned to the Byte property, so text naming a number above
                ' 255 cannot be stored.
                Anexos_RevPat = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_RevPat() As String
        Get
            If MyBase.IsColumnNull("DataAlt_RevPat") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_RevPat, "DataAlt_RevPat"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_RevPat")
            Else
                DataAlt_RevPat = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_RevPat() As String
        Get
            If MyBase.IsColumnNull("UsrAlt_RevPat") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_RevPat, "UsrAlt_RevPat"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_RevPat")
            Else
                UsrAlt_RevPat = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Returns the single WhereClause bound to this entity. Conditions obtained from it stay
    ''' registered on the Query until WhereClauseReset is called.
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
    ''' Same lazy single-instance pattern for aggregate parameters. They stay registered until
    ''' AggregateClauseReset is called.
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
    ''' Builds a positional INSERT covering all thirteen columns. For each parameter from
    ''' CreateParameters, its name minus "@" becomes a bracketed column and a "?" is added. The text
    ''' therefore starts INSERT INTO [RevisaoPatrimonio] ([NumPat_RevPat],[CodRevGer_RevPat],... and
    ''' ends VALUES (?,?,...). Column i and placeholder i come from the same loop pass, so values
    ''' bind in parameter order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sbColunas As New StringBuilder()
        Dim sbValores As New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The parameter names are the only source of column names in this command. Each name must
        ' be "@" followed by the exact column name.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            sbColunas.Append("[")
            sbColunas.Append(param.Name.Replace("@", ""))
            sbColunas.Append("],")
            sbValores.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma the loop leaves behind. With an empty
        ' parameter list that length would be -1, so CreateParameters must append at least one
        ' parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColunas.ToString(0, sbColunas.Length - 1), sbValores.ToString(0, sbValores.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Adds the same thirteen parameters in the same order as the insert. The shape of the
    ''' statement is then decided by the base GetSQLUpdate from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Attaches only the two key parameters. The command text is whatever CriaDeclaracaoParametros
    ''' builds from them, followed by a DELETE whose condition comes from GetWherePrimaryKey.
    ''' LoadByPrimaryKey uses the same helper, so loading and deleting filter on the same key
    ''' expression.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumPat_RevPat)
        cmd.Parameters.Append(Parameters.CodRevGer_RevPat)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' This order is the single source for the INSERT column list, its placeholders and the update
    ''' parameter collection. Adding a column means appending its parameter here as well as adding
    ''' it to Parameters, both column-name classes, MyFields and the property regions.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumPat_RevPat)
        cmd.Parameters.Append(Parameters.CodRevGer_RevPat)
        cmd.Parameters.Append(Parameters.FreqUtilizacao_RevPat)
        cmd.Parameters.Append(Parameters.AntUtilizacao_RevPat)
        cmd.Parameters.Append(Parameters.FreqDia_RevPat)
        cmd.Parameters.Append(Parameters.AntDia_RevPat)
        cmd.Parameters.Append(Parameters.Instrucao_RevPat)
        cmd.Parameters.Append(Parameters.Status_RevPat)
        cmd.Parameters.Append(Parameters.HodoInicial_RevPat)
        cmd.Parameters.Append(Parameters.DataInicial_RevPat)
        cmd.Parameters.Append(Parameters.Anexos_RevPat)
        cmd.Parameters.Append(Parameters.DataAlt_RevPat)
        cmd.Parameters.Append(Parameters.UsrAlt_RevPat)
    End Sub

    ''' <summary>
    ''' Names the two columns that together identify a row. A record is located by the pair, not by
    ''' either value on its own.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodRevGer_RevPat", "NumPat_RevPat"}
    End Function

    ''' <summary>
    ''' Positions the current row by counting steps from the start. Index 0 or any negative
    ''' value stays on the first row. Values from 1 to RowCount - 1 take that many MoveNext
    ''' calls, so Index 3 lands on the fourth row. An Index at or above RowCount takes
    ''' RowCount - 1 steps whatever its value, which reaches the last row. Each call restarts
    ''' from Rewind, so the cost grows with Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With an empty recordset RowCount is 0, so any Index of 0 or more takes this branch. The
        ' loop from 0 to -2 then runs no times, and only the Rewind takes place.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' On the first read the proxy is created and registered with the Query through SetJoins. Later
    ''' reads return that same proxy, so joins added through an earlier read stay attached.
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

#Region "Métodos Pesonalizados"

    ''' <summary>
    ''' The single entry point for the pre-write checks used by AddNew, Insert and Alter. It
    ''' delegates to ValidaDadosNotNull, and the bare Throw in its Catch rethrows the original
    ''' exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRevisaoPatrimonioInfo As RevisaoPatrimonioInfo)
        Try
            ValidaDadosNotNull(objRevisaoPatrimonioInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal CodRevGer_RevPat As Integer, ByVal NumPat_RevPat As Integer)

    End Sub

    ''' <summary>
    ''' Gathers every failing column before throwing. One call therefore reports DataInicial_RevPat
    ''' and DataAlt_RevPat together instead of stopping at the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRevisaoPatrimonioInfo As RevisaoPatrimonioInfo)
        Dim strColunas As String = ""
        Try

            If objRevisaoPatrimonioInfo.DataInicial_RevPat = "#12:00:00 AM#" Then
                strColunas &= "DataInicial_RevPat,"
            End If


            If objRevisaoPatrimonioInfo.DataAlt_RevPat = "#12:00:00 AM#" Then
                strColunas &= "DataAlt_RevPat,"
            End If

            'Se algum campo NOT NULL não for preenchido o sistema avisa ao usuário..
            If strColunas <> "" Then
                ' strColunas keeps its trailing comma. If both dates fail, the exception receives
                ' "DataInicial_RevPat,DataAlt_RevPat,"; if only DataAlt_RevPat fails, it receives
                ' "DataAlt_RevPat,". The first argument is an empty string.
                Throw New ExceptionValoresInvalidos("", strColunas)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Writes the info object's values into the in-memory recordset, running validation first so a
    ''' rejected info leaves the recordset untouched. If rows are loaded, FindByPrimaryKey looks for
    ''' the same key, and on a match the assignments below overwrite that row instead of adding a
    ''' duplicate. Example: with the key CodRevGer 3 and NumPat 10 already loaded, calling this with
    ''' that key again changes that row and RowCount stays the same.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRevisaoPatrimonioInfo As RevisaoPatrimonioInfo)
        Try

            ValidaDados(objRevisaoPatrimonioInfo)
            ' With no rows loaded there is nothing to search, so the lookup is skipped and a row
            ' is added directly.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objRevisaoPatrimonioInfo)
                ' EOF after the search means no loaded row has this key. When it is False, the
                ' cursor sits on the match and the copies below update it.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key columns and the columns without a null test are copied unconditionally. Only
            ' FreqDia_RevPat, AntDia_RevPat, Instrucao_RevPat and UsrAlt_RevPat check the info
            ' object for null.
            NumPat_RevPat = objRevisaoPatrimonioInfo.NumPat_RevPat

            CodRevGer_RevPat = objRevisaoPatrimonioInfo.CodRevGer_RevPat

            FreqUtilizacao_RevPat = objRevisaoPatrimonioInfo.FreqUtilizacao_RevPat

            AntUtilizacao_RevPat = objRevisaoPatrimonioInfo.AntUtilizacao_RevPat

            ' A null in the info object becomes a null column rather than a default value. On an
            ' existing row this also clears any value that was stored there before.
            If objRevisaoPatrimonioInfo.IsColumnNull(objRevisaoPatrimonioInfo.ColumnNames().FreqDia_RevPat) Then
                MyBase.SetColumnNull(objRevisaoPatrimonioInfo.ColumnNames().FreqDia_RevPat)
            Else
                FreqDia_RevPat = objRevisaoPatrimonioInfo.FreqDia_RevPat
            End If

            If objRevisaoPatrimonioInfo.IsColumnNull(objRevisaoPatrimonioInfo.ColumnNames().AntDia_RevPat) Then
                MyBase.SetColumnNull(objRevisaoPatrimonioInfo.ColumnNames().AntDia_RevPat)
            Else
                AntDia_RevPat = objRevisaoPatrimonioInfo.AntDia_RevPat
            End If

            If objRevisaoPatrimonioInfo.IsColumnNull(objRevisaoPatrimonioInfo.ColumnNames().Instrucao_RevPat) Then
                MyBase.SetColumnNull(objRevisaoPatrimonioInfo.ColumnNames().Instrucao_RevPat)
            Else
                Instrucao_RevPat = objRevisaoPatrimonioInfo.Instrucao_RevPat
            End If

            ' Status_RevPat, HodoInicial_RevPat, DataInicial_RevPat, Anexos_RevPat and
            ' DataAlt_RevPat are copied without a null check. Whatever the info object returns for
            ' them is stored as a value.
            Status_RevPat = objRevisaoPatrimonioInfo.Status_RevPat

            HodoInicial_RevPat = objRevisaoPatrimonioInfo.HodoInicial_RevPat

            DataInicial_RevPat = objRevisaoPatrimonioInfo.DataInicial_RevPat

            Anexos_RevPat = objRevisaoPatrimonioInfo.Anexos_RevPat

            DataAlt_RevPat = objRevisaoPatrimonioInfo.DataAlt_RevPat

            If objRevisaoPatrimonioInfo.IsColumnNull(objRevisaoPatrimonioInfo.ColumnNames().UsrAlt_RevPat) Then
                MyBase.SetColumnNull(objRevisaoPatrimonioInfo.ColumnNames().UsrAlt_RevPat)
            Else
                UsrAlt_RevPat = objRevisaoPatrimonioInfo.UsrAlt_RevPat
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then hands the info object to the base Insert. If validation throws, nothing
    ''' reaches the base class.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objRevisaoPatrimonioInfo As RevisaoPatrimonioInfo)
        Try

            ValidaDados(objRevisaoPatrimonioInfo)
            MyBase.Insert(objRevisaoPatrimonioInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same validate-then-delegate order as Insert, here for the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objRevisaoPatrimonioInfo As RevisaoPatrimonioInfo)
        Try

            ValidaDados(objRevisaoPatrimonioInfo)
            MyBase.Alter(objRevisaoPatrimonioInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the two key values in a fresh info object, leaving every other field unset. It then
    ''' forwards to the info-based Delete, which does the actual work.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodRevGer_RevPat As Integer, ByVal NumPat_RevPat As Integer)
        Try

            ValidaDELETE(CodRevGer_RevPat, NumPat_RevPat)
            Dim objRevisaoPatrimonioInfo As New RevisaoPatrimonioInfo

            objRevisaoPatrimonioInfo.NumPat_RevPat = NumPat_RevPat
            objRevisaoPatrimonioInfo.CodRevGer_RevPat = CodRevGer_RevPat

            Delete(objRevisaoPatrimonioInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then keeps the loaded recordset in step. If rows are
    ''' loaded, the matching local row is found, removed and accepted, and the caller's cursor
    ''' position and filter are restored afterwards.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objRevisaoPatrimonioInfo As RevisaoPatrimonioInfo)
        Dim objRevisaoPatrimonio As New RevisaoPatrimonio
        Try

            ValidaDELETE(objRevisaoPatrimonioInfo.CodRevGer_RevPat, objRevisaoPatrimonioInfo.NumPat_RevPat)
            MyBase.Delete(objRevisaoPatrimonioInfo)
            If MyBase.RowCount <> 0 Then
                ' The position and filter are saved first because FindByPrimaryKey moves the
                ' cursor. RestaurarPosicaoFiltro below puts both back once the local row is
                ' handled.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A separate info object carrying only the two key values is used for the search.
                ' None of the caller's other field values take part in locating the row.
                Dim objRevisaoPatrimonioInfoaux As New RevisaoPatrimonioInfo

                objRevisaoPatrimonioInfoaux.NumPat_RevPat = objRevisaoPatrimonioInfo.NumPat_RevPat
                objRevisaoPatrimonioInfoaux.CodRevGer_RevPat = objRevisaoPatrimonioInfo.CodRevGer_RevPat

                MyBase.FindByPrimaryKey(objRevisaoPatrimonioInfoaux)
                ' If the row was not among the loaded rows, EOF is True here. In that case only
                ' the position and filter are restored.
                If Not Me.DefaultView.EOF Then
                    ' The local row is deleted and its change accepted, both with adAffectCurrent.
                    ' Only the record under the cursor is affected.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new RevisaoPatrimonioInfo. Nullable columns are copied only
    ''' when non-null, so for those the info keeps whatever state a freshly created object has.
    ''' </summary>
    Public Function GetInfoData() As RevisaoPatrimonioInfo
        Dim objRevisaoPatrimonioInfo As New RevisaoPatrimonioInfo()
        ' This test fails when BOF or EOF is True, which ADO reports for a recordset with
        ' no current row. In that case a blank info object is returned with none of its
        ' fields assigned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objRevisaoPatrimonioInfo.NumPat_RevPat = NumPat_RevPat
            objRevisaoPatrimonioInfo.CodRevGer_RevPat = CodRevGer_RevPat
            objRevisaoPatrimonioInfo.FreqUtilizacao_RevPat = FreqUtilizacao_RevPat
            objRevisaoPatrimonioInfo.AntUtilizacao_RevPat = AntUtilizacao_RevPat

            ' When the column is null the info field is left unassigned and keeps its default.
            If Not MyBase.IsColumnNull("FreqDia_RevPat") Then
                objRevisaoPatrimonioInfo.FreqDia_RevPat = FreqDia_RevPat
            End If

            If Not MyBase.IsColumnNull("AntDia_RevPat") Then
                objRevisaoPatrimonioInfo.AntDia_RevPat = AntDia_RevPat
            End If

            If Not MyBase.IsColumnNull("Instrucao_RevPat") Then
                objRevisaoPatrimonioInfo.Instrucao_RevPat = Instrucao_RevPat
            End If

            ' These columns are copied without a null check. Each receives whatever the typed
            ' getter returns for the current row.
            objRevisaoPatrimonioInfo.Status_RevPat = Status_RevPat
            objRevisaoPatrimonioInfo.HodoInicial_RevPat = HodoInicial_RevPat
            objRevisaoPatrimonioInfo.DataInicial_RevPat = DataInicial_RevPat
            objRevisaoPatrimonioInfo.Anexos_RevPat = Anexos_RevPat
            objRevisaoPatrimonioInfo.DataAlt_RevPat = DataAlt_RevPat

            If Not MyBase.IsColumnNull("UsrAlt_RevPat") Then
                objRevisaoPatrimonioInfo.UsrAlt_RevPat = UsrAlt_RevPat
            End If
        End If

        Return objRevisaoPatrimonioInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADO parameter of each column. Every read calls CriaADODBAParameter again
    ''' rather than returning a stored instance. Each name is "@" plus the exact column name, which
    ''' GetInsertCommand and JoinClause.AddJoinCondition rely on when they strip the "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property NumPat_RevPat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPat_RevPat", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodRevGer_RevPat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodRevGer_RevPat", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property FreqUtilizacao_RevPat() As UAUADODB.Parameter
            Get
                ' The three Double columns use the ADO adDouble type with 18 and 6 as further
                ' arguments. The other columns pass SqlDbType values instead.
                Return UAUADODBUtil.CriaADODBAParameter("@FreqUtilizacao_RevPat", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property AntUtilizacao_RevPat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AntUtilizacao_RevPat", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property FreqDia_RevPat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FreqDia_RevPat", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AntDia_RevPat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AntDia_RevPat", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Instrucao_RevPat() As UAUADODB.Parameter
            Get
                ' Instrucao_RevPat is declared as VarChar with size 500.
                Return UAUADODBUtil.CriaADODBAParameter("@Instrucao_RevPat", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Status_RevPat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_RevPat", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property HodoInicial_RevPat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HodoInicial_RevPat", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicial_RevPat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicial_RevPat", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_RevPat() As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte type of the Anexos_RevPat property.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_RevPat", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_RevPat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_RevPat", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_RevPat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_RevPat", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class
#End Region

#Region "Column Names"
    ''' <summary>
    ''' A COM-exposed copy of the column names as instance properties, handed out one per entity by
    ''' ColumnNamesCOM. Its strings must stay identical to the constants in ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class RevisaoPatrimonioColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property NumPat_RevPat() As String
            Get
                Return "NumPat_RevPat"
            End Get
        End Property

        Public ReadOnly Property CodRevGer_RevPat() As String
            Get
                Return "CodRevGer_RevPat"
            End Get
        End Property

        Public ReadOnly Property FreqUtilizacao_RevPat() As String
            Get
                Return "FreqUtilizacao_RevPat"
            End Get
        End Property

        Public ReadOnly Property AntUtilizacao_RevPat() As String
            Get
                Return "AntUtilizacao_RevPat"
            End Get
        End Property

        Public ReadOnly Property FreqDia_RevPat() As String
            Get
                Return "FreqDia_RevPat"
            End Get
        End Property

        Public ReadOnly Property AntDia_RevPat() As String
            Get
                Return "AntDia_RevPat"
            End Get
        End Property

        Public ReadOnly Property Instrucao_RevPat() As String
            Get
                Return "Instrucao_RevPat"
            End Get
        End Property

        Public ReadOnly Property Status_RevPat() As String
            Get
                Return "Status_RevPat"
            End Get
        End Property

        Public ReadOnly Property HodoInicial_RevPat() As String
            Get
                Return "HodoInicial_RevPat"
            End Get
        End Property

        Public ReadOnly Property DataInicial_RevPat() As String
            Get
                Return "DataInicial_RevPat"
            End Get
        End Property

        Public ReadOnly Property Anexos_RevPat() As String
            Get
                Return "Anexos_RevPat"
            End Get
        End Property

        Public ReadOnly Property DataAlt_RevPat() As String
            Get
                Return "DataAlt_RevPat"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_RevPat() As String
            Get
                Return "UsrAlt_RevPat"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time constants used by the Where and Aggregate tear-offs to name columns. This class
    ''' is hidden from COM, whose callers use RevisaoPatrimonioColumnNames instead.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const NumPat_RevPat As String = "NumPat_RevPat"
        Public Const CodRevGer_RevPat As String = "CodRevGer_RevPat"
        Public Const FreqUtilizacao_RevPat As String = "FreqUtilizacao_RevPat"
        Public Const AntUtilizacao_RevPat As String = "AntUtilizacao_RevPat"
        Public Const FreqDia_RevPat As String = "FreqDia_RevPat"
        Public Const AntDia_RevPat As String = "AntDia_RevPat"
        Public Const Instrucao_RevPat As String = "Instrucao_RevPat"
        Public Const Status_RevPat As String = "Status_RevPat"
        Public Const HodoInicial_RevPat As String = "HodoInicial_RevPat"
        Public Const DataInicial_RevPat As String = "DataInicial_RevPat"
        Public Const Anexos_RevPat As String = "Anexos_RevPat"
        Public Const DataAlt_RevPat As String = "DataAlt_RevPat"
        Public Const UsrAlt_RevPat As String = "UsrAlt_RevPat"

    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' A plain holder of one ADO Field reference per column, with no logic of its own. Its only
    ''' instance is the fields member, whose slots the typed properties pass to GetField.
    ''' </summary>
    Private Class MyFields

        Private _NumPat_RevPat As UAUADODB.Field
        Private _CodRevGer_RevPat As UAUADODB.Field
        Private _FreqUtilizacao_RevPat As UAUADODB.Field
        Private _AntUtilizacao_RevPat As UAUADODB.Field
        Private _FreqDia_RevPat As UAUADODB.Field
        Private _AntDia_RevPat As UAUADODB.Field
        Private _Instrucao_RevPat As UAUADODB.Field
        Private _Status_RevPat As UAUADODB.Field
        Private _HodoInicial_RevPat As UAUADODB.Field
        Private _DataInicial_RevPat As UAUADODB.Field
        Private _Anexos_RevPat As UAUADODB.Field
        Private _DataAlt_RevPat As UAUADODB.Field
        Private _UsrAlt_RevPat As UAUADODB.Field

        Public Property NumPat_RevPat() As UAUADODB.Field
            Get
                Return _NumPat_RevPat
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumPat_RevPat = Value
            End Set
        End Property

        Public Property CodRevGer_RevPat() As UAUADODB.Field
            Get
                Return _CodRevGer_RevPat
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodRevGer_RevPat = Value
            End Set
        End Property

        Public Property FreqUtilizacao_RevPat() As UAUADODB.Field
            Get
                Return _FreqUtilizacao_RevPat
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _FreqUtilizacao_RevPat = Value
            End Set
        End Property

        Public Property AntUtilizacao_RevPat() As UAUADODB.Field
            Get
                Return _AntUtilizacao_RevPat
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _AntUtilizacao_RevPat = Value
            End Set
        End Property

        Public Property FreqDia_RevPat() As UAUADODB.Field
            Get
                Return _FreqDia_RevPat
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _FreqDia_RevPat = Value
            End Set
        End Property

        Public Property AntDia_RevPat() As UAUADODB.Field
            Get
                Return _AntDia_RevPat
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _AntDia_RevPat = Value
            End Set
        End Property

        Public Property Instrucao_RevPat() As UAUADODB.Field
            Get
                Return _Instrucao_RevPat
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Instrucao_RevPat = Value
            End Set
        End Property

        Public Property Status_RevPat() As UAUADODB.Field
            Get
                Return _Status_RevPat
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Status_RevPat = Value
            End Set
        End Property

        Public Property HodoInicial_RevPat() As UAUADODB.Field
            Get
                Return _HodoInicial_RevPat
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _HodoInicial_RevPat = Value
            End Set
        End Property

        Public Property DataInicial_RevPat() As UAUADODB.Field
            Get
                Return _DataInicial_RevPat
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataInicial_RevPat = Value
            End Set
        End Property

        Public Property Anexos_RevPat() As UAUADODB.Field
            Get
                Return _Anexos_RevPat
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Anexos_RevPat = Value
            End Set
        End Property

        Public Property DataAlt_RevPat() As UAUADODB.Field
            Get
                Return _DataAlt_RevPat
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAlt_RevPat = Value
            End Set
        End Property

        Public Property UsrAlt_RevPat() As UAUADODB.Field
            Get
                Return _UsrAlt_RevPat
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrAlt_RevPat = Value
            End Set
        End Property

    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on RevisaoPatrimonio columns for the entity's Query. Each column
    ''' property returns one WhereParameter per clause until WhereClauseReset. The TearOff
    ''' properties, by contrast, register a new condition every time they are read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Private _clause As WhereClause

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
            Public ReadOnly Property NumPat_RevPat() As WhereParameter
                Get
                    ' A new condition with the EQUAL operand is created on each read and
                    ' registered under the entity's QuerySource. Reading TearOff.NumPat_RevPat
                    ' twice therefore adds two conditions on the same column; the other tear-off
                    ' properties behave the same way.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPat_RevPat, Parameters.NumPat_RevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
            Public ReadOnly Property CodRevGer_RevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodRevGer_RevPat, Parameters.CodRevGer_RevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
            Public ReadOnly Property FreqUtilizacao_RevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FreqUtilizacao_RevPat, Parameters.FreqUtilizacao_RevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
            Public ReadOnly Property AntUtilizacao_RevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AntUtilizacao_RevPat, Parameters.AntUtilizacao_RevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
            Public ReadOnly Property FreqDia_RevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FreqDia_RevPat, Parameters.FreqDia_RevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
            Public ReadOnly Property AntDia_RevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AntDia_RevPat, Parameters.AntDia_RevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
            Public ReadOnly Property Instrucao_RevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Instrucao_RevPat, Parameters.Instrucao_RevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
            Public ReadOnly Property Status_RevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_RevPat, Parameters.Status_RevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
            Public ReadOnly Property HodoInicial_RevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HodoInicial_RevPat, Parameters.HodoInicial_RevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
            Public ReadOnly Property DataInicial_RevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicial_RevPat, Parameters.DataInicial_RevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
            Public ReadOnly Property Anexos_RevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_RevPat, Parameters.Anexos_RevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
            Public ReadOnly Property DataAlt_RevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_RevPat, Parameters.DataAlt_RevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            <SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
            Public ReadOnly Property UsrAlt_RevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_RevPat, Parameters.UsrAlt_RevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        End Class
#End Region	'TearOff's

        ''' <summary>
        ''' Caches the tear-off result, so repeated reads of Where.NumPat_RevPat return and
        ''' configure one condition instead of registering duplicates. Every column property below
        ''' follows the same pattern.
        ''' </summary>
        Private _NumPat_RevPat_W As WhereParameter = Nothing
        Public ReadOnly Property NumPat_RevPat() As WhereParameter
            Get
                If _NumPat_RevPat_W Is Nothing Then
                    _NumPat_RevPat_W = TearOff.NumPat_RevPat
                End If
                Return _NumPat_RevPat_W
            End Get
        End Property

        Private _CodRevGer_RevPat_W As WhereParameter = Nothing
        Public ReadOnly Property CodRevGer_RevPat() As WhereParameter
            Get
                If _CodRevGer_RevPat_W Is Nothing Then
                    _CodRevGer_RevPat_W = TearOff.CodRevGer_RevPat
                End If
                Return _CodRevGer_RevPat_W
            End Get
        End Property

        Private _FreqUtilizacao_RevPat_W As WhereParameter = Nothing
        Public ReadOnly Property FreqUtilizacao_RevPat() As WhereParameter
            Get
                If _FreqUtilizacao_RevPat_W Is Nothing Then
                    _FreqUtilizacao_RevPat_W = TearOff.FreqUtilizacao_RevPat
                End If
                Return _FreqUtilizacao_RevPat_W
            End Get
        End Property

        Private _AntUtilizacao_RevPat_W As WhereParameter = Nothing
        Public ReadOnly Property AntUtilizacao_RevPat() As WhereParameter
            Get
                If _AntUtilizacao_RevPat_W Is Nothing Then
                    _AntUtilizacao_RevPat_W = TearOff.AntUtilizacao_RevPat
                End If
                Return _AntUtilizacao_RevPat_W
            End Get
        End Property

        Private _FreqDia_RevPat_W As WhereParameter = Nothing
        Public ReadOnly Property FreqDia_RevPat() As WhereParameter
            Get
                If _FreqDia_RevPat_W Is Nothing Then
                    _FreqDia_RevPat_W = TearOff.FreqDia_RevPat
                End If
                Return _FreqDia_RevPat_W
            End Get
        End Property

        Private _AntDia_RevPat_W As WhereParameter = Nothing
        Public ReadOnly Property AntDia_RevPat() As WhereParameter
            Get
                If _AntDia_RevPat_W Is Nothing Then
                    _AntDia_RevPat_W = TearOff.AntDia_RevPat
                End If
                Return _AntDia_RevPat_W
            End Get
        End Property

        Private _Instrucao_RevPat_W As WhereParameter = Nothing
        Public ReadOnly Property Instrucao_RevPat() As WhereParameter
            Get
                If _Instrucao_RevPat_W Is Nothing Then
                    _Instrucao_RevPat_W = TearOff.Instrucao_RevPat
                End If
                Return _Instrucao_RevPat_W
            End Get
        End Property

        Private _Status_RevPat_W As WhereParameter = Nothing
        Public ReadOnly Property Status_RevPat() As WhereParameter
            Get
                If _Status_RevPat_W Is Nothing Then
                    _Status_RevPat_W = TearOff.Status_RevPat
                End If
                Return _Status_RevPat_W
            End Get
        End Property

        Private _HodoInicial_RevPat_W As WhereParameter = Nothing
        Public ReadOnly Property HodoInicial_RevPat() As WhereParameter
            Get
                If _HodoInicial_RevPat_W Is Nothing Then
                    _HodoInicial_RevPat_W = TearOff.HodoInicial_RevPat
                End If
                Return _HodoInicial_RevPat_W
            End Get
        End Property

        Private _DataInicial_RevPat_W As WhereParameter = Nothing
        Public ReadOnly Property DataInicial_RevPat() As WhereParameter
            Get
                If _DataInicial_RevPat_W Is Nothing Then
                    _DataInicial_RevPat_W = TearOff.DataInicial_RevPat
                End If
                Return _DataInicial_RevPat_W
            End Get
        End Property

        Private _Anexos_RevPat_W As WhereParameter = Nothing
        Public ReadOnly Property Anexos_RevPat() As WhereParameter
            Get
                If _Anexos_RevPat_W Is Nothing Then
                    _Anexos_RevPat_W = TearOff.Anexos_RevPat
                End If
                Return _Anexos_RevPat_W
            End Get
        End Property

        Private _DataAlt_RevPat_W As WhereParameter = Nothing
        Public ReadOnly Property DataAlt_RevPat() As WhereParameter
            Get
                If _DataAlt_RevPat_W Is Nothing Then
                    _DataAlt_RevPat_W = TearOff.DataAlt_RevPat
                End If
                Return _DataAlt_RevPat_W
            End Get
        End Property

        Private _UsrAlt_RevPat_W As WhereParameter = Nothing
        Public ReadOnly Property UsrAlt_RevPat() As WhereParameter
            Get
                If _UsrAlt_RevPat_W Is Nothing Then
                    _UsrAlt_RevPat_W = TearOff.UsrAlt_RevPat
                End If
                Return _UsrAlt_RevPat_W
            End Get
        End Property

        ''' <summary>
        ''' The entity whose Query receives the conditions. The tear-off reaches it through the
        ''' clause reference it holds.
        ''' </summary>
        Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per clause, created on first use and bound to this clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Clearing the cached fields forces the next read of each column back through TearOff, and
        ''' FlushWhereParameters is called on the Query. After a reset, Where.NumPat_RevPat
        ''' registers a fresh condition instead of returning the old object.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumPat_RevPat_W = Nothing
            _CodRevGer_RevPat_W = Nothing
            _FreqUtilizacao_RevPat_W = Nothing
            _AntUtilizacao_RevPat_W = Nothing
            _FreqDia_RevPat_W = Nothing
            _AntDia_RevPat_W = Nothing
            _Instrucao_RevPat_W = Nothing
            _Status_RevPat_W = Nothing
            _HodoInicial_RevPat_W = Nothing
            _DataInicial_RevPat_W = Nothing
            _Anexos_RevPat_W = Nothing
            _DataAlt_RevPat_W = Nothing
            _UsrAlt_RevPat_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class

#End Region	'Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' The aggregate counterpart of WhereClause. Column properties hand out one AggregateParameter
    ''' each until AggregateClauseReset. Each tear-off read adds a new parameter to the Query
    ''' through AddAggregateParameter, without the QuerySource argument that the where conditions
    ''' pass.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Private _clause As AggregateClause

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumPat_RevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPat_RevPat, Parameters.NumPat_RevPat)
                    ' Each read adds another aggregate parameter to the Query. Going through the
                    ' cached properties on AggregateClause yields one per column.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodRevGer_RevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodRevGer_RevPat, Parameters.CodRevGer_RevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FreqUtilizacao_RevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FreqUtilizacao_RevPat, Parameters.FreqUtilizacao_RevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AntUtilizacao_RevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AntUtilizacao_RevPat, Parameters.AntUtilizacao_RevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FreqDia_RevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FreqDia_RevPat, Parameters.FreqDia_RevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AntDia_RevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AntDia_RevPat, Parameters.AntDia_RevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Instrucao_RevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Instrucao_RevPat, Parameters.Instrucao_RevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_RevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_RevPat, Parameters.Status_RevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HodoInicial_RevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HodoInicial_RevPat, Parameters.HodoInicial_RevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicial_RevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicial_RevPat, Parameters.DataInicial_RevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_RevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_RevPat, Parameters.Anexos_RevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_RevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_RevPat, Parameters.DataAlt_RevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_RevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_RevPat, Parameters.UsrAlt_RevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


        End Class
#End Region	'AggregateParameter TearOff's

        ''' <summary>
        ''' Uses the same caching as the where clause: one AggregateParameter per column per clause
        ''' instance.
        ''' </summary>
        Private _NumPat_RevPat_W As AggregateParameter = Nothing
        Public ReadOnly Property NumPat_RevPat() As AggregateParameter
            Get
                If _NumPat_RevPat_W Is Nothing Then
                    _NumPat_RevPat_W = TearOff.NumPat_RevPat
                End If
                Return _NumPat_RevPat_W
            End Get
        End Property

        Private _CodRevGer_RevPat_W As AggregateParameter = Nothing
        Public ReadOnly Property CodRevGer_RevPat() As AggregateParameter
            Get
                If _CodRevGer_RevPat_W Is Nothing Then
                    _CodRevGer_RevPat_W = TearOff.CodRevGer_RevPat
                End If
                Return _CodRevGer_RevPat_W
            End Get
        End Property

        Private _FreqUtilizacao_RevPat_W As AggregateParameter = Nothing
        Public ReadOnly Property FreqUtilizacao_RevPat() As AggregateParameter
            Get
                If _FreqUtilizacao_RevPat_W Is Nothing Then
                    _FreqUtilizacao_RevPat_W = TearOff.FreqUtilizacao_RevPat
                End If
                Return _FreqUtilizacao_RevPat_W
            End Get
        End Property

        Private _AntUtilizacao_RevPat_W As AggregateParameter = Nothing
        Public ReadOnly Property AntUtilizacao_RevPat() As AggregateParameter
            Get
                If _AntUtilizacao_RevPat_W Is Nothing Then
                    _AntUtilizacao_RevPat_W = TearOff.AntUtilizacao_RevPat
                End If
                Return _AntUtilizacao_RevPat_W
            End Get
        End Property

        Private _FreqDia_RevPat_W As AggregateParameter = Nothing
        Public ReadOnly Property FreqDia_RevPat() As AggregateParameter
            Get
                If _FreqDia_RevPat_W Is Nothing Then
                    _FreqDia_RevPat_W = TearOff.FreqDia_RevPat
                End If
                Return _FreqDia_RevPat_W
            End Get
        End Property

        Private _AntDia_RevPat_W As AggregateParameter = Nothing
        Public ReadOnly Property AntDia_RevPat() As AggregateParameter
            Get
                If _AntDia_RevPat_W Is Nothing Then
                    _AntDia_RevPat_W = TearOff.AntDia_RevPat
                End If
                Return _AntDia_RevPat_W
            End Get
        End Property

        Private _Instrucao_RevPat_W As AggregateParameter = Nothing
        Public ReadOnly Property Instrucao_RevPat() As AggregateParameter
            Get
                If _Instrucao_RevPat_W Is Nothing Then
                    _Instrucao_RevPat_W = TearOff.Instrucao_RevPat
                End If
                Return _Instrucao_RevPat_W
            End Get
        End Property

        Private _Status_RevPat_W As AggregateParameter = Nothing
        Public ReadOnly Property Status_RevPat() As AggregateParameter
            Get
                If _Status_RevPat_W Is Nothing Then
                    _Status_RevPat_W = TearOff.Status_RevPat
                End If
                Return _Status_RevPat_W
            End Get
        End Property

        Private _HodoInicial_RevPat_W As AggregateParameter = Nothing
        Public ReadOnly Property HodoInicial_RevPat() As AggregateParameter
            Get
                If _HodoInicial_RevPat_W Is Nothing Then
                    _HodoInicial_RevPat_W = TearOff.HodoInicial_RevPat
                End If
                Return _HodoInicial_RevPat_W
            End Get
        End Property

        Private _DataInicial_RevPat_W As AggregateParameter = Nothing
        Public ReadOnly Property DataInicial_RevPat() As AggregateParameter
            Get
                If _DataInicial_RevPat_W Is Nothing Then
                    _DataInicial_RevPat_W = TearOff.DataInicial_RevPat
                End If
                Return _DataInicial_RevPat_W
            End Get
        End Property

        Private _Anexos_RevPat_W As AggregateParameter = Nothing
        Public ReadOnly Property Anexos_RevPat() As AggregateParameter
            Get
                If _Anexos_RevPat_W Is Nothing Then
                    _Anexos_RevPat_W = TearOff.Anexos_RevPat
                End If
                Return _Anexos_RevPat_W
            End Get
        End Property

        Private _DataAlt_RevPat_W As AggregateParameter = Nothing
        Public ReadOnly Property DataAlt_RevPat() As AggregateParameter
            Get
                If _DataAlt_RevPat_W Is Nothing Then
                    _DataAlt_RevPat_W = TearOff.DataAlt_RevPat
                End If
                Return _DataAlt_RevPat_W
            End Get
        End Property

        Private _UsrAlt_RevPat_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrAlt_RevPat() As AggregateParameter
            Get
                If _UsrAlt_RevPat_W Is Nothing Then
                    _UsrAlt_RevPat_W = TearOff.UsrAlt_RevPat
                End If
                Return _UsrAlt_RevPat_W
            End Get
        End Property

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

        ''' <summary>
        ''' Drops every cached aggregate parameter and calls FlushAggregateParameters. Later column
        ''' reads then create and register new parameters.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumPat_RevPat_W = Nothing
            _CodRevGer_RevPat_W = Nothing
            _FreqUtilizacao_RevPat_W = Nothing
            _AntUtilizacao_RevPat_W = Nothing
            _FreqDia_RevPat_W = Nothing
            _AntDia_RevPat_W = Nothing
            _Instrucao_RevPat_W = Nothing
            _Status_RevPat_W = Nothing
            _HodoInicial_RevPat_W = Nothing
            _DataInicial_RevPat_W = Nothing
            _Anexos_RevPat_W = Nothing
            _DataAlt_RevPat_W = Nothing
            _UsrAlt_RevPat_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

    End Class

#End Region	'Aggregate Clause	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter so join conditions can be added on RevisaoPatrimonio columns.
    ''' JoinsProxy builds a new JoinClause on every lookup, so the cached fields below last only for
    ''' one wrapper. The JoinConditions of the wrapped JoinParameter are checked before any new
    ''' condition is created.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

#Region "SpecialJoinCondition TearOff's"

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property first looks in JoinConditions by
        ''' column name. It creates a condition only when that key is absent, and otherwise returns
        ''' the stored one.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public ReadOnly Property NumPat_RevPat() As JoinCondition
                Get
                    Dim joinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumPat_RevPat") Then
                        joinCondition = _clause.JoinConditions("NumPat_RevPat")
                    Else
                        ' A new condition uses the EQUAL operand and the source name
                        ' RevisaoPatrimonio. It is added to the JoinParameter's conditions before
                        ' being returned.
                        joinCondition = New JoinCondition("NumPat_RevPat", Parameters.NumPat_RevPat, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "RevisaoPatrimonio")
                        _clause.AddJoinCondition(joinCondition)
                    End If

                    Return joinCondition
                End Get
            End Property

            Public ReadOnly Property CodRevGer_RevPat() As JoinCondition
                Get
                    Dim joinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodRevGer_RevPat") Then
                        joinCondition = _clause.JoinConditions("CodRevGer_RevPat")
                    Else
                        joinCondition = New JoinCondition("CodRevGer_RevPat", Parameters.CodRevGer_RevPat, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "RevisaoPatrimonio")
                        _clause.AddJoinCondition(joinCondition)
                    End If

                    Return joinCondition
                End Get
            End Property

            Public ReadOnly Property FreqUtilizacao_RevPat() As JoinCondition
                Get
                    Dim joinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("FreqUtilizacao_RevPat") Then
                        joinCondition = _clause.JoinConditions("FreqUtilizacao_RevPat")
                    Else
                        joinCondition = New JoinCondition("FreqUtilizacao_RevPat", Parameters.FreqUtilizacao_RevPat, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "RevisaoPatrimonio")
                        _clause.AddJoinCondition(joinCondition)
                    End If

                    Return joinCondition
                End Get
            End Property

            Public ReadOnly Property AntUtilizacao_RevPat() As JoinCondition
                Get
                    Dim joinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("AntUtilizacao_RevPat") Then
                        joinCondition = _clause.JoinConditions("AntUtilizacao_RevPat")
                    Else
                        joinCondition = New JoinCondition("AntUtilizacao_RevPat", Parameters.AntUtilizacao_RevPat, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "RevisaoPatrimonio")
                        _clause.AddJoinCondition(joinCondition)
                    End If

                    Return joinCondition
                End Get
            End Property

            Public ReadOnly Property FreqDia_RevPat() As JoinCondition
                Get
                    Dim joinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("FreqDia_RevPat") Then
                        joinCondition = _clause.JoinConditions("FreqDia_RevPat")
                    Else
                        joinCondition = New JoinCondition("FreqDia_RevPat", Parameters.FreqDia_RevPat, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "RevisaoPatrimonio")
                        _clause.AddJoinCondition(joinCondition)
                    End If

                    Return joinCondition
                End Get
            End Property

            Public ReadOnly Property AntDia_RevPat() As JoinCondition
                Get
                    Dim joinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("AntDia_RevPat") Then
                        joinCondition = _clause.JoinConditions("AntDia_RevPat")
                    Else
                        joinCondition = New JoinCondition("AntDia_RevPat", Parameters.AntDia_RevPat, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "RevisaoPatrimonio")
                        _clause.AddJoinCondition(joinCondition)
                    End If

                    Return joinCondition
                End Get
            End Property

            Public ReadOnly Property Instrucao_RevPat() As JoinCondition
                Get
                    Dim joinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Instrucao_RevPat") Then
                        joinCondition = _clause.JoinConditions("Instrucao_RevPat")
                    Else
                        joinCondition = New JoinCondition("Instrucao_RevPat", Parameters.Instrucao_RevPat, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "RevisaoPatrimonio")
                        _clause.AddJoinCondition(joinCondition)
                    End If

                    Return joinCondition
                End Get
            End Property

            Public ReadOnly Property Status_RevPat() As JoinCondition
                Get
                    Dim joinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Status_RevPat") Then
                        joinCondition = _clause.JoinConditions("Status_RevPat")
                    Else
                        joinCondition = New JoinCondition("Status_RevPat", Parameters.Status_RevPat, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "RevisaoPatrimonio")
                        _clause.AddJoinCondition(joinCondition)
                    End If

                    Return joinCondition
                End Get
            End Property

            Public ReadOnly Property HodoInicial_RevPat() As JoinCondition
                Get
                    Dim joinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("HodoInicial_RevPat") Then
                        joinCondition = _clause.JoinConditions("HodoInicial_RevPat")
                    Else
                        joinCondition = New JoinCondition("HodoInicial_RevPat", Parameters.HodoInicial_RevPat, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "RevisaoPatrimonio")
                        _clause.AddJoinCondition(joinCondition)
                    End If

                    Return joinCondition
                End Get
            End Property

            Public ReadOnly Property DataInicial_RevPat() As JoinCondition
                Get
                    Dim joinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataInicial_RevPat") Then
                        joinCondition = _clause.JoinConditions("DataInicial_RevPat")
                    Else
                        joinCondition = New JoinCondition("DataInicial_RevPat", Parameters.DataInicial_RevPat, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "RevisaoPatrimonio")
                        _clause.AddJoinCondition(joinCondition)
                    End If

                    Return joinCondition
                End Get
            End Property

            Public ReadOnly Property Anexos_RevPat() As JoinCondition
                Get
                    Dim joinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Anexos_RevPat") Then
                        joinCondition = _clause.JoinConditions("Anexos_RevPat")
                    Else
                        joinCondition = New JoinCondition("Anexos_RevPat", Parameters.Anexos_RevPat, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "RevisaoPatrimonio")
                        _clause.AddJoinCondition(joinCondition)
                    End If

                    Return joinCondition
                End Get
            End Property

            Public ReadOnly Property DataAlt_RevPat() As JoinCondition
                Get
                    Dim joinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataAlt_RevPat") Then
                        joinCondition = _clause.JoinConditions("DataAlt_RevPat")
                    Else
                        joinCondition = New JoinCondition("DataAlt_RevPat", Parameters.DataAlt_RevPat, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "RevisaoPatrimonio")
                        _clause.AddJoinCondition(joinCondition)
                    End If

                    Return joinCondition
                End Get
            End Property

            Public ReadOnly Property UsrAlt_RevPat() As JoinCondition
                Get
                    Dim joinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrAlt_RevPat") Then
                        joinCondition = _clause.JoinConditions("UsrAlt_RevPat")
                    Else
                        joinCondition = New JoinCondition("UsrAlt_RevPat", Parameters.UsrAlt_RevPat, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "RevisaoPatrimonio")
                        _clause.AddJoinCondition(joinCondition)
                    End If

                    Return joinCondition
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter whose JoinConditions every property checks and adds to.
            ''' </summary>
            Private _clause As JoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

        End Class
#End Region	'SpecialJoinCondition TearOff's



        ''' <summary>
        ''' A per-wrapper cache. After the first read through this JoinClause, the dictionary is not
        ''' consulted again for this column.
        ''' </summary>
        Private _NumPat_RevPat_J As JoinCondition = Nothing
        Public ReadOnly Property NumPat_RevPat() As JoinCondition
            Get
                If _NumPat_RevPat_J Is Nothing Then
                    _NumPat_RevPat_J = TearOff.NumPat_RevPat
                End If
                Return _NumPat_RevPat_J
            End Get
        End Property

        Private _CodRevGer_RevPat_J As JoinCondition = Nothing
        Public ReadOnly Property CodRevGer_RevPat() As JoinCondition
            Get
                If _CodRevGer_RevPat_J Is Nothing Then
                    _CodRevGer_RevPat_J = TearOff.CodRevGer_RevPat
                End If
                Return _CodRevGer_RevPat_J
            End Get
        End Property

        Private _FreqUtilizacao_RevPat_J As JoinCondition = Nothing
        Public ReadOnly Property FreqUtilizacao_RevPat() As JoinCondition
            Get
                If _FreqUtilizacao_RevPat_J Is Nothing Then
                    _FreqUtilizacao_RevPat_J = TearOff.FreqUtilizacao_RevPat
                End If
                Return _FreqUtilizacao_RevPat_J
            End Get
        End Property

        Private _AntUtilizacao_RevPat_J As JoinCondition = Nothing
        Public ReadOnly Property AntUtilizacao_RevPat() As JoinCondition
            Get
                If _AntUtilizacao_RevPat_J Is Nothing Then
                    _AntUtilizacao_RevPat_J = TearOff.AntUtilizacao_RevPat
                End If
                Return _AntUtilizacao_RevPat_J
            End Get
        End Property

        Private _FreqDia_RevPat_J As JoinCondition = Nothing
        Public ReadOnly Property FreqDia_RevPat() As JoinCondition
            Get
                If _FreqDia_RevPat_J Is Nothing Then
                    _FreqDia_RevPat_J = TearOff.FreqDia_RevPat
                End If
                Return _FreqDia_RevPat_J
            End Get
        End Property

        Private _AntDia_RevPat_J As JoinCondition = Nothing
        Public ReadOnly Property AntDia_RevPat() As JoinCondition
            Get
                If _AntDia_RevPat_J Is Nothing Then
                    _AntDia_RevPat_J = TearOff.AntDia_RevPat
                End If
                Return _AntDia_RevPat_J
            End Get
        End Property

        Private _Instrucao_RevPat_J As JoinCondition = Nothing
        Public ReadOnly Property Instrucao_RevPat() As JoinCondition
            Get
                If _Instrucao_RevPat_J Is Nothing Then
                    _Instrucao_RevPat_J = TearOff.Instrucao_RevPat
                End If
                Return _Instrucao_RevPat_J
            End Get
        End Property

        Private _Status_RevPat_J As JoinCondition = Nothing
        Public ReadOnly Property Status_RevPat() As JoinCondition
            Get
                If _Status_RevPat_J Is Nothing Then
                    _Status_RevPat_J = TearOff.Status_RevPat
                End If
                Return _Status_RevPat_J
            End Get
        End Property

        Private _HodoInicial_RevPat_J As JoinCondition = Nothing
        Public ReadOnly Property HodoInicial_RevPat() As JoinCondition
            Get
                If _HodoInicial_RevPat_J Is Nothing Then
                    _HodoInicial_RevPat_J = TearOff.HodoInicial_RevPat
                End If
                Return _HodoInicial_RevPat_J
            End Get
        End Property

        Private _DataInicial_RevPat_J As JoinCondition = Nothing
        Public ReadOnly Property DataInicial_RevPat() As JoinCondition
            Get
                If _DataInicial_RevPat_J Is Nothing Then
                    _DataInicial_RevPat_J = TearOff.DataInicial_RevPat
                End If
                Return _DataInicial_RevPat_J
            End Get
        End Property

        Private _Anexos_RevPat_J As JoinCondition = Nothing
        Public ReadOnly Property Anexos_RevPat() As JoinCondition
            Get
                If _Anexos_RevPat_J Is Nothing Then
                    _Anexos_RevPat_J = TearOff.Anexos_RevPat
                End If
                Return _Anexos_RevPat_J
            End Get
        End Property

        Private _DataAlt_RevPat_J As JoinCondition = Nothing
        Public ReadOnly Property DataAlt_RevPat() As JoinCondition
            Get
                If _DataAlt_RevPat_J Is Nothing Then
                    _DataAlt_RevPat_J = TearOff.DataAlt_RevPat
                End If
                Return _DataAlt_RevPat_J
            End Get
        End Property

        Private _UsrAlt_RevPat_J As JoinCondition = Nothing
        Public ReadOnly Property UsrAlt_RevPat() As JoinCondition
            Get
                If _UsrAlt_RevPat_J Is Nothing Then
                    _UsrAlt_RevPat_J = TearOff.UsrAlt_RevPat
                End If
                Return _UsrAlt_RevPat_J
            End Get
        End Property

        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Holds the JoinParameter taken from JoinsProxy. Every method here reads or changes that
        ''' object.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Created once per JoinClause and bound to the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Delegates to the JoinParameter to add a column of the joined table to the result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared conditions and the cached fields together. Clearing only the
        ''' dictionary would leave the cached properties returning conditions that are no longer in
        ''' it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumPat_RevPat_J = Nothing
            _CodRevGer_RevPat_J = Nothing
            _FreqUtilizacao_RevPat_J = Nothing
            _AntUtilizacao_RevPat_J = Nothing
            _FreqDia_RevPat_J = Nothing
            _AntDia_RevPat_J = Nothing
            _Instrucao_RevPat_J = Nothing
            _Status_RevPat_J = Nothing
            _HodoInicial_RevPat_J = Nothing
            _DataInicial_RevPat_J = Nothing
            _Anexos_RevPat_J = Nothing
            _DataAlt_RevPat_J = Nothing
            _UsrAlt_RevPat_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a condition keyed by a column name taken from the parameter name minus "@". Without
        ''' FromJoinClause the key is the bare name, such as "NumPat_RevPat"; with a clause whose
        ''' alias is P it becomes "[P].[NumPat_RevPat]". If that key is already present, the stored
        ''' condition is returned unchanged, so a different Operand on a later call has no effect.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                        ByVal ColumnParameter As UAUADODB.Parameter, _
                        Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition

            Dim cnCol As String
            ' FromJoinClause is dereferenced only in the Else branch, so Nothing selects the
            ' unqualified column name.
            If FromJoinClause Is Nothing Then
                cnCol = ColumnParameter.Name.Replace("@", "")
            Else
                cnCol = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(cnCol) Then
                Return _joinparameter.JoinConditions(cnCol)
            Else
                ' Conditions created here pass Nothing where the tear-off properties pass the
                ' source name RevisaoPatrimonio.
                Dim joinCondition As JoinCondition = New JoinCondition(cnCol, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joinCondition)
                Return joinCondition
            End If
        End Function

    End Class

    ''' <summary>
    ''' The join list registered with the Query by the Joins property. Indexing it by alias gives a
    ''' JoinClause for adding conditions to that join.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check the result
        ''' before using it. A known alias yields a new JoinClause on every read, each starting with
        ''' its own empty cache.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region	'Join Clause

End Class
