' Maps rows of the AcExeContPl table onto an ADO-based SqlClientEntity. Typed and string-typed
' properties read and write the ten columns of the current row, and the methods that take an Info
' object copy values between that row and an AcExeContPlInfo. Loading goes through LoadFromSql
' with SQL built from QuerySource. GetInsertCommand, GetUpdateCommand and GetDeleteCommand give
' the base class ADO commands whose parameters come from the nested Parameters class. The
' three-column key (Empresa_AcPl, Contrato_AcPl, CodAec_AcPl) drives LoadByPrimaryKey, the delete
' command, AddNew(info) and Delete, while the nested WhereClause, AggregateClause and JoinClause
' classes register conditions with the entity's Query object.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Classe que representa a entidade da tabela 'AcExeContPl'.
''' </summary>
Public MustInherit Class _AcExeContPl
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property below hands the matching slot,
    ''' together with the column name from ColumnNames, to the base GetField. Adding a column
    ''' therefore means adding a slot here as well as entries in ColumnNames, Parameters,
    ''' CreateParameters and the clause classes.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' The table name set here is reused as QuerySource by LoadAll, LoadByPrimaryKey, the insert,
    ''' update and delete commands and every where registration, so it must match the database table
    ''' name.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "AcExeContPl"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class with no validation and no copying of values. The
    ''' overload further down that takes an AcExeContPlInfo validates the data and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every row of the table and returns whatever Boolean LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' The signature takes the key as CodAec_AcPl, Contrato_AcPl, Empresa_AcPl, while parms is
    ''' filled Empresa first. The values are stored in parms under their Parameter objects, not by
    ''' call position, so callers only have to follow the signature order.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodAec_AcPl As Integer, ByVal Contrato_AcPl As Integer, ByVal Empresa_AcPl As Short) As Boolean

        ' Maps each key Parameter to its value. The same dictionary is turned into a declaration
        ' prefix and is also handed to LoadFromSql with the finished text.
        Dim parms As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        parms.Add(_AcExeContPl.Parameters.Empresa_AcPl, Empresa_AcPl)
        parms.Add(_AcExeContPl.Parameters.Contrato_AcPl, Contrato_AcPl)
        parms.Add(_AcExeContPl.Parameters.CodAec_AcPl, CodAec_AcPl)

        ' The SQL begins with the declaration text that CriaDeclaracaoParametros builds from
        ' parms, followed by a SELECT on the bracketed table name.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        strSql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        ' The key condition from GetWherePrimaryKey reaches the text only through the
        ' concatenation in the LoadFromSql call below. The final text is therefore the
        ' declaration, then SELECT ... WHERE, then the key condition.
        wherePrimaryKey = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSql + wherePrimaryKey, parms)

    End Function

#Region "Colunas do Banco"
    ''' <summary>
    ''' Stays Nothing until the first call to ColumnNamesCOM and is reused after that.
    ''' </summary>
    Private ab As AcExeContPlColumnNames

    ''' <summary>
    ''' Builds one AcExeContPlColumnNames for this entity on the first call and returns that same
    ''' object on every later call. It exposes the ColumnNames constants as instance properties for
    ''' COM callers.
    ''' </summary>
    Public Function ColumnNamesCOM() As AcExeContPlColumnNames
        If (Not (ab) Is Nothing) Then
        Else
            ab = New AcExeContPlColumnNames()
        End If
        Return ab
    End Function

    ''' <summary>
    ''' The getter makes no IsColumnNull check. Code that must tell a null value apart from a stored
    ''' value uses IsColumnNull or the matching s_ property.
    ''' </summary>
    Public Overridable Property Empresa_AcPl As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_AcPl, ColumnNames.Empresa_AcPl))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_AcPl, ColumnNames.Empresa_AcPl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Second key column. LoadByPrimaryKey, GetDeleteCommand and both Delete overloads all carry it
    ''' together with Empresa_AcPl and CodAec_AcPl.
    ''' </summary>
    Public Overridable Property Contrato_AcPl As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_AcPl, ColumnNames.Contrato_AcPl))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_AcPl, ColumnNames.Contrato_AcPl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Third key column, and the one GetPrimaryKeyFields lists first.
    ''' </summary>
    Public Overridable Property CodAec_AcPl As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodAec_AcPl, ColumnNames.CodAec_AcPl))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodAec_AcPl, ColumnNames.CodAec_AcPl), Value)
        End Set
    End Property

    ''' <summary>
    ''' AddNew(info) and GetInfoData treat this column as nullable: they copy its null state rather
    ''' than a DateTime value.
    ''' </summary>
    Public Overridable Property PlMes_AcPl As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.PlMes_AcPl, ColumnNames.PlMes_AcPl))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.PlMes_AcPl, ColumnNames.PlMes_AcPl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Copied by AddNew(info) and GetInfoData without any null test, unlike PlMes_AcPl,
    ''' SequenciaPl_AcPl and NumPer_AcPl.
    ''' </summary>
    Public Overridable Property Prod_AcPl As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Prod_AcPl, ColumnNames.Prod_AcPl))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Prod_AcPl, ColumnNames.Prod_AcPl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Copied by AddNew(info) and GetInfoData without a null test, in the same way as Prod_AcPl.
    ''' </summary>
    Public Overridable Property ContratoPl_AcPl As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.ContratoPl_AcPl, ColumnNames.ContratoPl_AcPl))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.ContratoPl_AcPl, ColumnNames.ContratoPl_AcPl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required by ValidaDadosNotNull: an AcExeContPlInfo whose Item_AcPl is Nothing is refused
    ''' before AddNew(info), Insert or Alter act on it. Its parameter is declared as VarChar 50.
    ''' </summary>
    Public Overridable Property Item_AcPl As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_AcPl, ColumnNames.Item_AcPl))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Item_AcPl, ColumnNames.Item_AcPl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Also required by ValidaDadosNotNull. Its parameter is declared as VarChar 10.
    ''' </summary>
    Public Overridable Property Servico_AcPl As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Servico_AcPl, ColumnNames.Servico_AcPl))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Servico_AcPl, ColumnNames.Servico_AcPl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable in the Info copies made by AddNew(info) and GetInfoData. Its parameter is declared
    ''' as VarChar 20.
    ''' </summary>
    Public Overridable Property SequenciaPl_AcPl As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.SequenciaPl_AcPl, ColumnNames.SequenciaPl_AcPl))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.SequenciaPl_AcPl, ColumnNames.SequenciaPl_AcPl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable in the Info copies, in the same way as PlMes_AcPl and SequenciaPl_AcPl.
    ''' </summary>
    Public Overridable Property NumPer_AcPl As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPer_AcPl, ColumnNames.NumPer_AcPl))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPer_AcPl, ColumnNames.NumPer_AcPl), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column in which null and String.Empty stand for each other. A null column
    ''' reads as "", and assigning "" calls SetColumnNull. Any other text goes through
    ''' SetShortAsString and then the typed Empresa_AcPl setter, so assigning "12" writes the Short
    ''' 12 into the row.
    ''' </summary>
    Public Overridable Property s_Empresa_AcPl As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_AcPl) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_AcPl, ColumnNames.Empresa_AcPl))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Empresa_AcPl)
            Else
                Empresa_AcPl = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null-for-"" convention, with SetIntegerAsString converting the text before the
    ''' typed setter writes it.
    ''' </summary>
    Public Overridable Property s_Contrato_AcPl As String
        Get
            If Me.IsColumnNull(ColumnNames.Contrato_AcPl) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_AcPl, ColumnNames.Contrato_AcPl))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Contrato_AcPl)
            Else
                Contrato_AcPl = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with the other s_ setters, assigning "" makes this key column null rather than zero.
    ''' </summary>
    Public Overridable Property s_CodAec_AcPl As String
        Get
            If Me.IsColumnNull(ColumnNames.CodAec_AcPl) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodAec_AcPl, ColumnNames.CodAec_AcPl))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.CodAec_AcPl)
            Else
                CodAec_AcPl = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text passes through SetDateTimeAsString and GetDateTimeAsString, so the string format is the
    ''' one those base helpers use. An empty string still maps to null.
    ''' </summary>
    Public Overridable Property s_PlMes_AcPl As String
        Get
            If Me.IsColumnNull(ColumnNames.PlMes_AcPl) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.PlMes_AcPl, ColumnNames.PlMes_AcPl))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.PlMes_AcPl)
            Else
                PlMes_AcPl = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The null test comes before any conversion, so a null column yields "" without
    ''' GetIntegerAsString being called.
    ''' </summary>
    Public Overridable Property s_Prod_AcPl As String
        Get
            If Me.IsColumnNull(ColumnNames.Prod_AcPl) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_AcPl, ColumnNames.Prod_AcPl))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Prod_AcPl)
            Else
                Prod_AcPl = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_Prod_AcPl, applied to the ContratoPl_AcPl column.
    ''' </summary>
    Public Overridable Property s_ContratoPl_AcPl As String
        Get
            If Me.IsColumnNull(ColumnNames.ContratoPl_AcPl) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ContratoPl_AcPl, ColumnNames.ContratoPl_AcPl))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.ContratoPl_AcPl)
            Else
                ContratoPl_AcPl = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns the "" rule means an empty string can never be stored through this
    ''' property. Assigning "" nulls the column, and reading a null gives "" again.
    ''' </summary>
    Public Overridable Property s_Item_AcPl As String
        Get
            If Me.IsColumnNull(ColumnNames.Item_AcPl) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_AcPl, ColumnNames.Item_AcPl))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Item_AcPl)
            Else
                Item_AcPl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning "" nulls a column that ValidaDadosNotNull requires on an AcExeContPlInfo. That
    ''' check looks at the Info object passed in, not at this row.
    ''' </summary>
    Public Overridable Property s_Servico_AcPl As String
        Get
            If Me.IsColumnNull(ColumnNames.Servico_AcPl) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Servico_AcPl, ColumnNames.Servico_AcPl))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Servico_AcPl)
            Else
                Servico_AcPl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same null-for-"" rule. The VarChar 20 parameter is the column's declared size.
    ''' </summary>
    Public Overridable Property s_SequenciaPl_AcPl As String
        Get
            If Me.IsColumnNull(ColumnNames.SequenciaPl_AcPl) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.SequenciaPl_AcPl, ColumnNames.SequenciaPl_AcPl))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.SequenciaPl_AcPl)
            Else
                SequenciaPl_AcPl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer text is converted through SetIntegerAsString. An empty string nulls the column,
    ''' matching the nullable copy in AddNew(info).
    ''' </summary>
    Public Overridable Property s_NumPer_AcPl As String
        Get
            If Me.IsColumnNull(ColumnNames.NumPer_AcPl) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPer_AcPl, ColumnNames.NumPer_AcPl))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.NumPer_AcPl)
            Else
                NumPer_AcPl = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on first access and kept for the life of the entity. Conditions cached inside the
    ''' WhereClause therefore persist until its WhereClauseReset is called.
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
    ''' Created lazily in the same way as Where. The AggregateClause keeps its cached parameters
    ''' until AggregateClauseReset is called.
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
    ''' Both fields stay Nothing until their property is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Command Insert"
    ''' <summary>
    ''' Builds a positional INSERT from the parameters CreateParameters appends. Each parameter
    ''' name, with "@" removed and wrapped in brackets, becomes a column, and each parameter adds
    ''' one "?" marker. With the ten parameters the text is INSERT INTO [AcExeContPl]
    ''' ([Empresa_AcPl],...,[NumPer_AcPl]) VALUES (?,?,?,?,?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass
        Dim campos As StringBuilder = New StringBuilder
        Dim valores As StringBuilder = New StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Both builders end with a trailing comma, which ToString(0, Length - 1) drops. The
        ' columns and markers line up only because both come from this single pass.
        For Each oParam As Parameter In cmd.Parameters
            campos.Append("[")
            campos.Append(oParam.Name.Replace("@", ""))
            campos.Append("],")
            valores.Append("?,")
        Next

        ' ADO binds "?" markers by position, so the order of CreateParameters decides which value
        ' goes into which column.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))

        Return cmd

    End Function
#End Region

#Region "Command Update"
    ''' <summary>
    ''' Appends the same ten parameters and leaves the UPDATE text to the base GetSQLUpdate, which
    ''' receives the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
#End Region

#Region "Command Delete"
    ''' <summary>
    ''' Appends only the three key parameters, in the order Empresa, Contrato, CodAec. The command
    ''' text is the declaration that CriaDeclaracaoParametros produces from the command, followed by
    ''' a DELETE on the bracketed table using the base key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim campos As StringBuilder = New StringBuilder
        Dim cmd As Command = New CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_AcPl)
        cmd.Parameters.Append(Parameters.Contrato_AcPl)
        cmd.Parameters.Append(Parameters.CodAec_AcPl)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function
#End Region

    ''' <summary>
    ''' Appends one parameter per column in a fixed order that insert and update share. A column
    ''' whose parameter is not appended here is neither named nor bound by the insert text.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_AcPl)
        cmd.Parameters.Append(Parameters.Contrato_AcPl)
        cmd.Parameters.Append(Parameters.CodAec_AcPl)
        cmd.Parameters.Append(Parameters.PlMes_AcPl)
        cmd.Parameters.Append(Parameters.Prod_AcPl)
        cmd.Parameters.Append(Parameters.ContratoPl_AcPl)
        cmd.Parameters.Append(Parameters.Item_AcPl)
        cmd.Parameters.Append(Parameters.Servico_AcPl)
        cmd.Parameters.Append(Parameters.SequenciaPl_AcPl)
        cmd.Parameters.Append(Parameters.NumPer_AcPl)

    End Sub

    ''' <summary>
    ''' Overrides the base member, so the base entity gets its key column names from here. pk(2)
    ''' declares indexes 0 to 2, which gives three slots: CodAec_AcPl first and Empresa_AcPl last.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim pk(2) As String
        pk(0) = "CodAec_AcPl"
        pk(1) = "Contrato_AcPl"
        pk(2) = "Empresa_AcPl"

        Return pk
    End Function

#Region "Itens da Collection"

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward. An
    ''' index outside 0 to RowCount - 1 is clamped to the nearest end instead of raising an error.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            ' An Index at or beyond RowCount moves RowCount - 1 times from the first row, which
            ' places the cursor on the last row.
            Me.Rewind()
            ' When RowCount is 0, any Index of 0 or more ends up here. The loop bound becomes -2,
            ' so the body never runs and only Rewind takes effect.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            ' Zero and negative indexes land on the first row.
            Me.Rewind()
        Else
            ' For Index 3 the loop runs for i = 0, 1 and 2, making three MoveNext calls. That
            ' leaves the cursor on the fourth row, the one with zero-based index 3.
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "Tratamento de Joins"
    ''' <summary>
    ''' Creates the JoinsProxy on first access and registers it with the base Query through
    ''' SetJoins. Registration happens only that one time; later reads return the proxy already
    ''' registered.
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

    ''' <summary>
    ''' Remains Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#End Region

#Region "IDBObject.AddNew"
    ''' <summary>
    ''' Single validation entry point used by AddNew(info), Insert and Alter. The bare Throw
    ''' rethrows the original exception with its stack trace, so callers see the
    ''' ExceptionValoresInvalidos unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAcExeContPlInfo As AcExeContPlInfo)
        Try
            ValidaDadosNotNull(objAcExeContPlInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodAec_AcPl As Integer, ByVal Contrato_AcPl As Integer, ByVal Empresa_AcPl As Short)
    End Sub

    ''' <summary>
    ''' Collects the names of required columns that are Nothing on the Info object and throws once
    ''' with all of them. If both are missing, the text "Item_AcPl,Servico_AcPl," (trailing comma
    ''' kept) becomes the second ExceptionValoresInvalidos argument. An empty string counts as
    ''' present; only Nothing is refused.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAcExeContPlInfo As AcExeContPlInfo)
        Dim campoRequerido As String = ""
        Try
            If objAcExeContPlInfo.Item_AcPl Is Nothing Then
                campoRequerido += "Item_AcPl,"
            End If
            If objAcExeContPlInfo.Servico_AcPl Is Nothing Then
                campoRequerido += "Servico_AcPl,"
            End If
            If CStr(campoRequerido) <> "" Then
                Throw New ExceptionValoresInvalidos("", campoRequerido)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so a refused Info object leaves the rowset untouched. With rows
    ''' loaded, FindByPrimaryKey is tried first. A match leaves DefaultView off EOF and that row is
    ''' overwritten in place; only a miss adds a new row. An empty rowset always gets a new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAcExeContPlInfo As AcExeContPlInfo)
        Try
            ValidaDados(objAcExeContPlInfo)
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objAcExeContPlInfo)
                ' EOF after the search means no loaded row carries this key.
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The key columns are written after the target row is chosen. A new row receives the
            ' Info key, and a matched row is rewritten with the same key values.
            Empresa_AcPl = objAcExeContPlInfo.Empresa_AcPl
            Contrato_AcPl = objAcExeContPlInfo.Contrato_AcPl
            CodAec_AcPl = objAcExeContPlInfo.CodAec_AcPl
            ' Nullable columns copy the null state from the Info object instead of a default
            ' value, so a null PlMes_AcPl stays null rather than turning into a date.
            If objAcExeContPlInfo.IsColumnNull(objAcExeContPlInfo.ColumnNames().PlMes_AcPl) Then
                SetColumnNull(objAcExeContPlInfo.ColumnNames().PlMes_AcPl)
            Else
                PlMes_AcPl = objAcExeContPlInfo.PlMes_AcPl
            End If
            ' Prod_AcPl and ContratoPl_AcPl are copied without a null test.
            Prod_AcPl = objAcExeContPlInfo.Prod_AcPl
            ContratoPl_AcPl = objAcExeContPlInfo.ContratoPl_AcPl
            Item_AcPl = objAcExeContPlInfo.Item_AcPl
            Servico_AcPl = objAcExeContPlInfo.Servico_AcPl
            ' SequenciaPl_AcPl and NumPer_AcPl get the same null-preserving copy. Item_AcPl and
            ' Servico_AcPl need no such test because validation has already refused Nothing for
            ' them.
            If objAcExeContPlInfo.IsColumnNull(objAcExeContPlInfo.ColumnNames().SequenciaPl_AcPl) Then
                SetColumnNull(objAcExeContPlInfo.ColumnNames().SequenciaPl_AcPl)
            Else
                SequenciaPl_AcPl = objAcExeContPlInfo.SequenciaPl_AcPl
            End If
            If objAcExeContPlInfo.IsColumnNull(objAcExeContPlInfo.ColumnNames().NumPer_AcPl) Then
                SetColumnNull(objAcExeContPlInfo.ColumnNames().NumPer_AcPl)
            Else
                NumPer_AcPl = objAcExeContPlInfo.NumPer_AcPl
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "IDBObject.Insert"
    ''' <summary>
    ''' Validation comes before the base Insert, so a missing Item_AcPl or Servico_AcPl raises
    ''' before the base class sees the data.
    ''' </summary>
    Public Sub Insert(ByVal objAcExeContPlInfo As AcExeContPlInfo)
        Try
            ValidaDados(objAcExeContPlInfo)
            MyBase.Insert(objAcExeContPlInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "IDBObject.Alter"
    ''' <summary>
    ''' Follows the same validate-then-delegate pattern as Insert, with the base Alter doing the
    ''' work.
    ''' </summary>
    Public Sub Alter(ByVal objAcExeContPlInfo As AcExeContPlInfo)
        Try
            ValidaDados(objAcExeContPlInfo)
            MyBase.Alter(objAcExeContPlInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "IDBObject.Delete"
    ''' <summary>
    ''' Builds an Info object that carries only the three key values and passes it to the other
    ''' overload. Both entry points therefore end in the same base delete and the same removal from
    ''' the loaded rows.
    ''' </summary>
    Public Sub Delete(ByVal CodAec_AcPl As Integer, ByVal Contrato_AcPl As Integer, ByVal Empresa_AcPl As Short)
        Try
            ValidaDELETE(CodAec_AcPl, Contrato_AcPl, Empresa_AcPl)
            Dim objAcExeContPlInfo As New AcExeContPlInfo
            objAcExeContPlInfo.Empresa_AcPl = Empresa_AcPl
            objAcExeContPlInfo.Contrato_AcPl = Contrato_AcPl
            objAcExeContPlInfo.CodAec_AcPl = CodAec_AcPl
            Me.Delete(objAcExeContPlInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The base Delete runs first. Then, if rows are loaded, the in-memory row with the same key is
    ''' removed as well, so the deleted key no longer appears among the loaded rows.
    ''' </summary>
    Public Sub Delete(ByVal objAcExeContPlInfo As AcExeContPlInfo)
        Dim objAcExeContPl As New AcExeContPl
        Try
            ValidaDELETE(objAcExeContPlInfo.CodAec_AcPl, objAcExeContPlInfo.Contrato_AcPl, objAcExeContPlInfo.Empresa_AcPl)
            MyBase.Delete(objAcExeContPlInfo)
            ' With no rows loaded, there is nothing to remove locally.
            If Me.RowCount = 0 Then
            Else
                ' Position and filter are saved here because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro brings them back after the removal.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a fresh Info object holding just the key, so only the key
                ' columns guide FindByPrimaryKey.
                Dim objAcExeContPlInfoDelete As New AcExeContPlInfo

                objAcExeContPlInfoDelete.Empresa_AcPl = objAcExeContPlInfo.Empresa_AcPl
                objAcExeContPlInfoDelete.Contrato_AcPl = objAcExeContPlInfo.Contrato_AcPl
                objAcExeContPlInfoDelete.CodAec_AcPl = objAcExeContPlInfo.CodAec_AcPl
                MyBase.FindByPrimaryKey(objAcExeContPlInfoDelete)
                ' Being off EOF means a loaded row matched. That row is deleted from DefaultView,
                ' and AcceptChanges is called with adAffectCurrent, so only the current row is
                ' affected.
                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "IDBObject.GetInfoData"
    ''' <summary>
    ''' Copies the current row into a new AcExeContPlInfo, so the caller gets a detached snapshot of
    ''' that row.
    ''' </summary>
    Public Function GetInfoData() As AcExeContPlInfo
        Dim objAcExeContPlInfo As New AcExeContPlInfo
        ' The copy is skipped when BOF or EOF is set, which in ADO marks a position with no
        ' current row. In that case a blank AcExeContPlInfo is returned.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            objAcExeContPlInfo.Empresa_AcPl = Empresa_AcPl
            objAcExeContPlInfo.Contrato_AcPl = Contrato_AcPl
            objAcExeContPlInfo.CodAec_AcPl = CodAec_AcPl
            ' PlMes_AcPl, SequenciaPl_AcPl and NumPer_AcPl are copied only when they are not null,
            ' which mirrors AddNew(info). These null tests use literal column names rather than
            ' ColumnNames, so renaming a column means updating them too.
            If Not MyBase.IsColumnNull("PlMes_AcPl") Then
                objAcExeContPlInfo.PlMes_AcPl = PlMes_AcPl
            End If
            objAcExeContPlInfo.Prod_AcPl = Prod_AcPl
            objAcExeContPlInfo.ContratoPl_AcPl = ContratoPl_AcPl
            objAcExeContPlInfo.Item_AcPl = Item_AcPl
            objAcExeContPlInfo.Servico_AcPl = Servico_AcPl
            If Not MyBase.IsColumnNull("SequenciaPl_AcPl") Then
                objAcExeContPlInfo.SequenciaPl_AcPl = SequenciaPl_AcPl
            End If
            If Not MyBase.IsColumnNull("NumPer_AcPl") Then
                objAcExeContPlInfo.NumPer_AcPl = NumPer_AcPl
            End If
        End If
        Return objAcExeContPlInfo
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access, passing the column name prefixed
    ''' with "@", the SQL type and a size. The insert text derives column names by stripping "@", so
    ''' each parameter name must equal its column name.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        Public Shared ReadOnly Property Empresa_AcPl() As Parameter
            Get
                ' Size 0 is passed for the fixed-length types; only the VarChar parameters carry a
                ' length.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_AcPl", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_AcPl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_AcPl", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodAec_AcPl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodAec_AcPl", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PlMes_AcPl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PlMes_AcPl", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_AcPl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_AcPl", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContratoPl_AcPl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContratoPl_AcPl", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Item_AcPl() As Parameter
            Get
                ' VarChar lengths are 50 here, 10 for Servico_AcPl and 20 for SequenciaPl_AcPl.
                Return UAUADODBUtil.CriaADODBAParameter("@Item_AcPl", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Servico_AcPl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Servico_AcPl", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property SequenciaPl_AcPl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SequenciaPl_AcPl", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property NumPer_AcPl() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPer_AcPl", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "AcExeContPlColumnNames"
    ''' <summary>
    ''' Instance wrapper over the ColumnNames constants, reached through ColumnNamesCOM. ComClass
    ''' exposes its read-only properties to COM, while ColumnNames itself is marked
    ''' ComVisible(False).
    ''' </summary>
    <ComClass()> Public Class AcExeContPlColumnNames

        Public ReadOnly Property Empresa_AcPl() As String
            Get
                Return ColumnNames.Empresa_AcPl
            End Get
        End Property

        Public ReadOnly Property Contrato_AcPl() As String
            Get
                Return ColumnNames.Contrato_AcPl
            End Get
        End Property

        Public ReadOnly Property CodAec_AcPl() As String
            Get
                Return ColumnNames.CodAec_AcPl
            End Get
        End Property

        Public ReadOnly Property PlMes_AcPl() As String
            Get
                Return ColumnNames.PlMes_AcPl
            End Get
        End Property

        Public ReadOnly Property Prod_AcPl() As String
            Get
                Return ColumnNames.Prod_AcPl
            End Get
        End Property

        Public ReadOnly Property ContratoPl_AcPl() As String
            Get
                Return ColumnNames.ContratoPl_AcPl
            End Get
        End Property

        Public ReadOnly Property Item_AcPl() As String
            Get
                Return ColumnNames.Item_AcPl
            End Get
        End Property

        Public ReadOnly Property Servico_AcPl() As String
            Get
                Return ColumnNames.Servico_AcPl
            End Get
        End Property

        Public ReadOnly Property SequenciaPl_AcPl() As String
            Get
                Return ColumnNames.SequenciaPl_AcPl
            End Get
        End Property

        Public ReadOnly Property NumPer_AcPl() As String
            Get
                Return ColumnNames.NumPer_AcPl
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Column-name constants used by the typed properties, the null tests and the clause classes.
    ''' Each one must equal the database column name and also its Parameters name without "@".
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Empresa_AcPl As String = "Empresa_AcPl"
        Public Const Contrato_AcPl As String = "Contrato_AcPl"
        Public Const CodAec_AcPl As String = "CodAec_AcPl"
        Public Const PlMes_AcPl As String = "PlMes_AcPl"
        Public Const Prod_AcPl As String = "Prod_AcPl"
        Public Const ContratoPl_AcPl As String = "ContratoPl_AcPl"
        Public Const Item_AcPl As String = "Item_AcPl"
        Public Const Servico_AcPl As String = "Servico_AcPl"
        Public Const SequenciaPl_AcPl As String = "SequenciaPl_AcPl"
        Public Const NumPer_AcPl As String = "NumPer_AcPl"
    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' One Field slot per column, private to the entity. The typed properties hand these slots to
    ''' GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_AcPl As Field
        Public Property Contrato_AcPl As Field
        Public Property CodAec_AcPl As Field
        Public Property PlMes_AcPl As Field
        Public Property Prod_AcPl As Field
        Public Property ContratoPl_AcPl As Field
        Public Property Item_AcPl As Field
        Public Property Servico_AcPl As Field
        Public Property SequenciaPl_AcPl As Field
        Public Property NumPer_AcPl As Field
    End Class
#End Region

#Region "WhereClause"
    ''' <summary>
    ''' Builds filter conditions for the owning entity. The column properties add a condition once
    ''' and cache it, while the TearOff properties add a new one on every access. WhereClauseReset
    ''' drops both the cache and the conditions already added to Query.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and shared by all the cached column properties.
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
        ''' Every property here creates and registers a new condition on each read; nothing is
        ''' cached at this level.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read creates a WhereParameter for the column and adds it to the entity's Query
            ''' under QuerySource. Two reads therefore give two independent conditions on
            ''' Empresa_AcPl, for example a lower bound and an upper bound.
            ''' </summary>
            Public ReadOnly Property Empresa_AcPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_AcPl, Parameters.Empresa_AcPl)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_AcPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_AcPl, Parameters.Contrato_AcPl)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAec_AcPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAec_AcPl, Parameters.CodAec_AcPl)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PlMes_AcPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PlMes_AcPl, Parameters.PlMes_AcPl)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_AcPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_AcPl, Parameters.Prod_AcPl)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContratoPl_AcPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContratoPl_AcPl, Parameters.ContratoPl_AcPl)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_AcPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_AcPl, Parameters.Item_AcPl)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Servico_AcPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Servico_AcPl, Parameters.Servico_AcPl)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SequenciaPl_AcPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SequenciaPl_AcPl, Parameters.SequenciaPl_AcPl)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPer_AcPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPer_AcPl, Parameters.NumPer_AcPl)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning WhereClause, through which the tear-off reaches the entity and its Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read registers a condition through TearOff and keeps it. Later reads return
        ''' that same WhereParameter, so setting its value twice changes one condition instead of
        ''' adding a second.
        ''' </summary>
        Public ReadOnly Property Empresa_AcPl() As WhereParameter
            Get
                If _Empresa_AcPl_W Is Nothing Then
                    _Empresa_AcPl_W = TearOff.Empresa_AcPl
                End If
                Return _Empresa_AcPl_W
            End Get
        End Property

        Public ReadOnly Property Contrato_AcPl() As WhereParameter
            Get
                If _Contrato_AcPl_W Is Nothing Then
                    _Contrato_AcPl_W = TearOff.Contrato_AcPl
                End If
                Return _Contrato_AcPl_W
            End Get
        End Property

        Public ReadOnly Property CodAec_AcPl() As WhereParameter
            Get
                If _CodAec_AcPl_W Is Nothing Then
                    _CodAec_AcPl_W = TearOff.CodAec_AcPl
                End If
                Return _CodAec_AcPl_W
            End Get
        End Property

        Public ReadOnly Property PlMes_AcPl() As WhereParameter
            Get
                If _PlMes_AcPl_W Is Nothing Then
                    _PlMes_AcPl_W = TearOff.PlMes_AcPl
                End If
                Return _PlMes_AcPl_W
            End Get
        End Property

        Public ReadOnly Property Prod_AcPl() As WhereParameter
            Get
                If _Prod_AcPl_W Is Nothing Then
                    _Prod_AcPl_W = TearOff.Prod_AcPl
                End If
                Return _Prod_AcPl_W
            End Get
        End Property

        Public ReadOnly Property ContratoPl_AcPl() As WhereParameter
            Get
                If _ContratoPl_AcPl_W Is Nothing Then
                    _ContratoPl_AcPl_W = TearOff.ContratoPl_AcPl
                End If
                Return _ContratoPl_AcPl_W
            End Get
        End Property

        Public ReadOnly Property Item_AcPl() As WhereParameter
            Get
                If _Item_AcPl_W Is Nothing Then
                    _Item_AcPl_W = TearOff.Item_AcPl
                End If
                Return _Item_AcPl_W
            End Get
        End Property

        Public ReadOnly Property Servico_AcPl() As WhereParameter
            Get
                If _Servico_AcPl_W Is Nothing Then
                    _Servico_AcPl_W = TearOff.Servico_AcPl
                End If
                Return _Servico_AcPl_W
            End Get
        End Property

        Public ReadOnly Property SequenciaPl_AcPl() As WhereParameter
            Get
                If _SequenciaPl_AcPl_W Is Nothing Then
                    _SequenciaPl_AcPl_W = TearOff.SequenciaPl_AcPl
                End If
                Return _SequenciaPl_AcPl_W
            End Get
        End Property

        Public ReadOnly Property NumPer_AcPl() As WhereParameter
            Get
                If _NumPer_AcPl_W Is Nothing Then
                    _NumPer_AcPl_W = TearOff.NumPer_AcPl
                End If
                Return _NumPer_AcPl_W
            End Get
        End Property

        ''' <summary>
        ''' The cache behind the column properties. A non-Nothing field means its condition is
        ''' already registered in Query.
        ''' </summary>
        Private _Empresa_AcPl_W As WhereParameter = Nothing
        Private _Contrato_AcPl_W As WhereParameter = Nothing
        Private _CodAec_AcPl_W As WhereParameter = Nothing
        Private _PlMes_AcPl_W As WhereParameter = Nothing
        Private _Prod_AcPl_W As WhereParameter = Nothing
        Private _ContratoPl_AcPl_W As WhereParameter = Nothing
        Private _Item_AcPl_W As WhereParameter = Nothing
        Private _Servico_AcPl_W As WhereParameter = Nothing
        Private _SequenciaPl_AcPl_W As WhereParameter = Nothing
        Private _NumPer_AcPl_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the cache would leave old conditions in Query, and
        ''' flushing only Query would leave cached properties returning parameters that are no
        ''' longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_AcPl_W = Nothing
            _Contrato_AcPl_W = Nothing
            _CodAec_AcPl_W = Nothing
            _PlMes_AcPl_W = Nothing
            _Prod_AcPl_W = Nothing
            _ContratoPl_AcPl_W = Nothing
            _Item_AcPl_W = Nothing
            _Servico_AcPl_W = Nothing
            _SequenciaPl_AcPl_W = Nothing
            _NumPer_AcPl_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Has the same shape as WhereClause, but its conditions go to Query through
    ''' AddAggregateParameter, which takes no QuerySource.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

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

        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Adds a new AggregateParameter for Empresa_AcPl to Query on every read.
            ''' </summary>
            Public ReadOnly Property Empresa_AcPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_AcPl, Parameters.Empresa_AcPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_AcPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_AcPl, Parameters.Contrato_AcPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAec_AcPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAec_AcPl, Parameters.CodAec_AcPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PlMes_AcPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PlMes_AcPl, Parameters.PlMes_AcPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_AcPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_AcPl, Parameters.Prod_AcPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContratoPl_AcPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContratoPl_AcPl, Parameters.ContratoPl_AcPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_AcPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_AcPl, Parameters.Item_AcPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Servico_AcPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Servico_AcPl, Parameters.Servico_AcPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SequenciaPl_AcPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SequenciaPl_AcPl, Parameters.SequenciaPl_AcPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPer_AcPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPer_AcPl, Parameters.NumPer_AcPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Registers through TearOff on the first read only, then returns the cached
        ''' AggregateParameter until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Empresa_AcPl() As AggregateParameter
            Get
                If _Empresa_AcPl_W Is Nothing Then
                    _Empresa_AcPl_W = TearOff.Empresa_AcPl
                End If
                Return _Empresa_AcPl_W
            End Get
        End Property

        Public ReadOnly Property Contrato_AcPl() As AggregateParameter
            Get
                If _Contrato_AcPl_W Is Nothing Then
                    _Contrato_AcPl_W = TearOff.Contrato_AcPl
                End If
                Return _Contrato_AcPl_W
            End Get
        End Property

        Public ReadOnly Property CodAec_AcPl() As AggregateParameter
            Get
                If _CodAec_AcPl_W Is Nothing Then
                    _CodAec_AcPl_W = TearOff.CodAec_AcPl
                End If
                Return _CodAec_AcPl_W
            End Get
        End Property

        Public ReadOnly Property PlMes_AcPl() As AggregateParameter
            Get
                If _PlMes_AcPl_W Is Nothing Then
                    _PlMes_AcPl_W = TearOff.PlMes_AcPl
                End If
                Return _PlMes_AcPl_W
            End Get
        End Property

        Public ReadOnly Property Prod_AcPl() As AggregateParameter
            Get
                If _Prod_AcPl_W Is Nothing Then
                    _Prod_AcPl_W = TearOff.Prod_AcPl
                End If
                Return _Prod_AcPl_W
            End Get
        End Property

        Public ReadOnly Property ContratoPl_AcPl() As AggregateParameter
            Get
                If _ContratoPl_AcPl_W Is Nothing Then
                    _ContratoPl_AcPl_W = TearOff.ContratoPl_AcPl
                End If
                Return _ContratoPl_AcPl_W
            End Get
        End Property

        Public ReadOnly Property Item_AcPl() As AggregateParameter
            Get
                If _Item_AcPl_W Is Nothing Then
                    _Item_AcPl_W = TearOff.Item_AcPl
                End If
                Return _Item_AcPl_W
            End Get
        End Property

        Public ReadOnly Property Servico_AcPl() As AggregateParameter
            Get
                If _Servico_AcPl_W Is Nothing Then
                    _Servico_AcPl_W = TearOff.Servico_AcPl
                End If
                Return _Servico_AcPl_W
            End Get
        End Property

        Public ReadOnly Property SequenciaPl_AcPl() As AggregateParameter
            Get
                If _SequenciaPl_AcPl_W Is Nothing Then
                    _SequenciaPl_AcPl_W = TearOff.SequenciaPl_AcPl
                End If
                Return _SequenciaPl_AcPl_W
            End Get
        End Property

        Public ReadOnly Property NumPer_AcPl() As AggregateParameter
            Get
                If _NumPer_AcPl_W Is Nothing Then
                    _NumPer_AcPl_W = TearOff.NumPer_AcPl
                End If
                Return _NumPer_AcPl_W
            End Get
        End Property

        Private _Empresa_AcPl_W As AggregateParameter = Nothing
        Private _Contrato_AcPl_W As AggregateParameter = Nothing
        Private _CodAec_AcPl_W As AggregateParameter = Nothing
        Private _PlMes_AcPl_W As AggregateParameter = Nothing
        Private _Prod_AcPl_W As AggregateParameter = Nothing
        Private _ContratoPl_AcPl_W As AggregateParameter = Nothing
        Private _Item_AcPl_W As AggregateParameter = Nothing
        Private _Servico_AcPl_W As AggregateParameter = Nothing
        Private _SequenciaPl_AcPl_W As AggregateParameter = Nothing
        Private _NumPer_AcPl_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and flushes Query together, for the same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_AcPl_W = Nothing
            _Contrato_AcPl_W = Nothing
            _CodAec_AcPl_W = Nothing
            _PlMes_AcPl_W = Nothing
            _Prod_AcPl_W = Nothing
            _ContratoPl_AcPl_W = Nothing
            _Item_AcPl_W = Nothing
            _Servico_AcPl_W = Nothing
            _SequenciaPl_AcPl_W = Nothing
            _NumPer_AcPl_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy. It offers per-column join conditions on this
    ''' table and controls which columns of the joined table appear in the result.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column straight to the JoinParameter; this wrapper keeps no list of its own.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and every cached _J field together. The next
        ''' column property read then creates and registers a fresh condition instead of returning
        ''' one that is no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_AcPl_J = Nothing
            Me._Contrato_AcPl_J = Nothing
            Me._CodAec_AcPl_J = Nothing
            Me._PlMes_AcPl_J = Nothing
            Me._Prod_AcPl_J = Nothing
            Me._ContratoPl_AcPl_J = Nothing
            Me._Item_AcPl_J = Nothing
            Me._Servico_AcPl_J = Nothing
            Me._SequenciaPl_AcPl_J = Nothing
            Me._NumPer_AcPl_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim columnName As String
            If (FromJoinClause Is Nothing) Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim jcond As JoinCondition
            If (Me._joinparameter.JoinConditions.ContainsKey(columnName)) Then
                jcond = CType(Me._joinparameter.JoinConditions(columnName), JoinCondition)
            Else
                jcond = New JoinCondition(columnName, ColumnParameter, Nothing, Operand)
                Me._joinparameter.AddJoinCondition(jcond)
            End If

            Return jcond

        End Function

        ''' <summary>
        ''' Cached on the first read, so it stays tied to this wrapper instance until
        ''' ClearJoinConditions runs.
        ''' </summary>
        Public ReadOnly Property Empresa_AcPl() As JoinCondition
            Get
                If _Empresa_AcPl_J Is Nothing Then
                    _Empresa_AcPl_J = TearOff.Empresa_AcPl
                End If
                Return _Empresa_AcPl_J
            End Get
        End Property

        Public ReadOnly Property Contrato_AcPl() As JoinCondition
            Get
                If _Contrato_AcPl_J Is Nothing Then
                    _Contrato_AcPl_J = TearOff.Contrato_AcPl
                End If
                Return _Contrato_AcPl_J
            End Get
        End Property

        Public ReadOnly Property CodAec_AcPl() As JoinCondition
            Get
                If _CodAec_AcPl_J Is Nothing Then
                    _CodAec_AcPl_J = TearOff.CodAec_AcPl
                End If
                Return _CodAec_AcPl_J
            End Get
        End Property

        Public ReadOnly Property PlMes_AcPl() As JoinCondition
            Get
                If _PlMes_AcPl_J Is Nothing Then
                    _PlMes_AcPl_J = TearOff.PlMes_AcPl
                End If
                Return _PlMes_AcPl_J
            End Get
        End Property

        Public ReadOnly Property Prod_AcPl() As JoinCondition
            Get
                If _Prod_AcPl_J Is Nothing Then
                    _Prod_AcPl_J = TearOff.Prod_AcPl
                End If
                Return _Prod_AcPl_J
            End Get
        End Property

        Public ReadOnly Property ContratoPl_AcPl() As JoinCondition
            Get
                If _ContratoPl_AcPl_J Is Nothing Then
                    _ContratoPl_AcPl_J = TearOff.ContratoPl_AcPl
                End If
                Return _ContratoPl_AcPl_J
            End Get
        End Property

        Public ReadOnly Property Item_AcPl() As JoinCondition
            Get
                If _Item_AcPl_J Is Nothing Then
                    _Item_AcPl_J = TearOff.Item_AcPl
                End If
                Return _Item_AcPl_J
            End Get
        End Property

        Public ReadOnly Property Servico_AcPl() As JoinCondition
            Get
                If _Servico_AcPl_J Is Nothing Then
                    _Servico_AcPl_J = TearOff.Servico_AcPl
                End If
                Return _Servico_AcPl_J
            End Get
        End Property

        Public ReadOnly Property SequenciaPl_AcPl() As JoinCondition
            Get
                If _SequenciaPl_AcPl_J Is Nothing Then
                    _SequenciaPl_AcPl_J = TearOff.SequenciaPl_AcPl
                End If
                Return _SequenciaPl_AcPl_J
            End Get
        End Property

        Public ReadOnly Property NumPer_AcPl() As JoinCondition
            Get
                If _NumPer_AcPl_J Is Nothing Then
                    _NumPer_AcPl_J = TearOff.NumPer_AcPl
                End If
                Return _NumPer_AcPl_J
            End Get
        End Property

        Private _Empresa_AcPl_J As JoinCondition = Nothing
        Private _Contrato_AcPl_J As JoinCondition = Nothing
        Private _CodAec_AcPl_J As JoinCondition = Nothing
        Private _PlMes_AcPl_J As JoinCondition = Nothing
        Private _Prod_AcPl_J As JoinCondition = Nothing
        Private _ContratoPl_AcPl_J As JoinCondition = Nothing
        Private _Item_AcPl_J As JoinCondition = Nothing
        Private _Servico_AcPl_J As JoinCondition = Nothing
        Private _SequenciaPl_AcPl_J As JoinCondition = Nothing
        Private _NumPer_AcPl_J As JoinCondition = Nothing

        ''' <summary>
        ''' The JoinParameter shared with JoinsProxy. Conditions and result columns live there, not
        ''' in this wrapper.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties look up JoinConditions by the
        ''' bare column name first. They create and add a condition only when none exists, so
        ''' repeated reads share one condition.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Always uses the unqualified key Empresa_AcPl. It therefore finds a condition added
            ''' by AddJoinCondition only when that call passed Nothing for FromJoinClause.
            ''' </summary>
            Public ReadOnly Property Empresa_AcPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_AcPl)) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.Empresa_AcPl), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_AcPl, Parameters.Empresa_AcPl, "", WhereParameter.Operand.Equal, False, Nothing, "AcExeContPl")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_AcPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_AcPl)) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.Contrato_AcPl), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.Contrato_AcPl, Parameters.Contrato_AcPl, "", WhereParameter.Operand.Equal, False, Nothing, "AcExeContPl")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAec_AcPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodAec_AcPl)) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.CodAec_AcPl), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.CodAec_AcPl, Parameters.CodAec_AcPl, "", WhereParameter.Operand.Equal, False, Nothing, "AcExeContPl")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property PlMes_AcPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.PlMes_AcPl)) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.PlMes_AcPl), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.PlMes_AcPl, Parameters.PlMes_AcPl, "", WhereParameter.Operand.Equal, False, Nothing, "AcExeContPl")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_AcPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_AcPl)) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.Prod_AcPl), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.Prod_AcPl, Parameters.Prod_AcPl, "", WhereParameter.Operand.Equal, False, Nothing, "AcExeContPl")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ContratoPl_AcPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ContratoPl_AcPl)) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.ContratoPl_AcPl), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.ContratoPl_AcPl, Parameters.ContratoPl_AcPl, "", WhereParameter.Operand.Equal, False, Nothing, "AcExeContPl")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_AcPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_AcPl)) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.Item_AcPl), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.Item_AcPl, Parameters.Item_AcPl, "", WhereParameter.Operand.Equal, False, Nothing, "AcExeContPl")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Servico_AcPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Servico_AcPl)) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.Servico_AcPl), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.Servico_AcPl, Parameters.Servico_AcPl, "", WhereParameter.Operand.Equal, False, Nothing, "AcExeContPl")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property SequenciaPl_AcPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.SequenciaPl_AcPl)) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.SequenciaPl_AcPl), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.SequenciaPl_AcPl, Parameters.SequenciaPl_AcPl, "", WhereParameter.Operand.Equal, False, Nothing, "AcExeContPl")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPer_AcPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPer_AcPl)) Then
                        where = DirectCast(Me._clause.JoinConditions(ColumnNames.NumPer_AcPl), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.NumPer_AcPl, Parameters.NumPer_AcPl, "", WhereParameter.Operand.Equal, False, Nothing, "AcExeContPl")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose JoinConditions are searched and extended.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' A ListJoinsParameter keyed by joined alias. Its indexer wraps the stored JoinParameter in a
    ''' JoinClause.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Builds a new JoinClause on every lookup, so its cached _J fields start out empty each
        ''' time. Conditions still persist because the tear-off finds them in JoinConditions. An
        ''' alias that is not present returns Nothing.
        ''' </summary>
        Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
