' Maps one table, named by QuerySource, onto a loaded ADO recordset. Typed properties read and
' write columns of the current row through base-class field helpers, and their s_ string twins
' turn empty text into a null column. LoadAll and LoadByPrimaryKey build SELECT text for the base
' LoadFromSql, while the Get*Command overrides give the base class insert, update and delete
' commands built from the shared Parameters definitions. The Info methods validate an
' ExposicaoRiscoFuncInfo, then write it into the recordset or pass it to the base Insert, Alter or
' Delete. Nested Where, Aggregate and Join classes hand out per-column conditions that register
' themselves on the base Query object.
#Region "Imports"
Imports System.Text
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Microsoft.VisualBasic
#End Region

''' <summary>
''' Must be inherited; Delete below creates the concrete ExposicaoRiscoFunc type. The composite key
''' is NumCapRH_ExpRFun plus Num_ExpRFun, and the key-based methods here set or read both parts.
''' </summary>
Public MustInherit Class _ExposicaoRiscoFunc
	Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Every typed property getter and setter hands its slot, with the
    ''' column's name, to the base GetField. All slots start as Nothing.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Where, Aggregate and Joins each create one of these on first use and reuse it for the life
    ''' of the entity. Conditions cached inside them persist until their own reset methods run.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource holds the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
    ''' text, and each registered where condition. It must be set before any of them run.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ExposicaoRiscoFunc"
    End Sub

    ''' <summary>
    ''' Only forwards to the base class. The Info overload below calls MyBase.AddNew directly, so it
    ''' bypasses this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes Nothing for the parameter list because the text has no placeholders. The result is
    ''' whatever LoadFromSql reports for the full-table query.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Parameters go in as Num_ExpRFun, then NumCapRH_ExpRFun, while GetPrimaryKeyFields lists them
    ''' the other way round. The key condition text comes from GetWherePrimaryKey, not from this
    ''' method.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumCapRH_ExpRFun As Integer, ByVal Num_ExpRFun As Short) As Boolean
        Dim params As ListDictionary = New ListDictionary()
        Dim whereText As String = ""
        params.Add(Parameters.Num_ExpRFun, Num_ExpRFun)
        params.Add(Parameters.NumCapRH_ExpRFun, NumCapRH_ExpRFun)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' whereText is still empty when this line runs, so sql ends with WHERE and a space. The
        ' key condition is joined on in the return statement, after GetWherePrimaryKey has filled
        ' whereText.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereText
        whereText = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & whereText, params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The Static local lives per entity instance. Each entity builds its column-name object on the
    ''' first call and returns that same object afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As ExposicaoRiscoFuncColumnNames
        Static columnNamesInstance As ExposicaoRiscoFuncColumnNames
        If columnNamesInstance Is Nothing Then columnNamesInstance = New ExposicaoRiscoFuncColumnNames()
        Return columnNamesInstance
    End Function

#Region "Properties"
    ''' <summary>
    ''' Every typed property follows this pattern: GetField resolves the column from the fields slot
    ''' and name, and GetShort or SetShort converts between the field value and the .NET type. Null
    ''' columns are handled by the s_ string twins and by the IsColumnNull checks in the Info
    ''' methods, not by this pattern.
    ''' </summary>
    Public Overridable Property Num_ExpRFun() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Num_ExpRFun, "Num_ExpRFun"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Num_ExpRFun, "Num_ExpRFun"), Value)
        End Set
    End Property

    Public Overridable Property NumCapRH_ExpRFun() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_ExpRFun, "NumCapRH_ExpRFun"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_ExpRFun, "NumCapRH_ExpRFun"), Value)
        End Set
    End Property

    Public Overridable Property DataInicio_ExpRFun() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_ExpRFun, "DataInicio_ExpRFun"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_ExpRFun, "DataInicio_ExpRFun"), Value)
        End Set
    End Property

    Public Overridable Property DataTermino_ExpRFun() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_ExpRFun, "DataTermino_ExpRFun"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_ExpRFun, "DataTermino_ExpRFun"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Typed as Byte to match the TinyInt parameter defined for this column, so values range from 0
    ''' to 255.
    ''' </summary>
    Public Overridable Property Anexos_ExpRFun() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_ExpRFun, "Anexos_ExpRFun"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_ExpRFun, "Anexos_ExpRFun"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_ExpRFun() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_ExpRFun, "DataAlt_ExpRFun"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_ExpRFun, "DataAlt_ExpRFun"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The matching parameter in the Parameters class is VarChar with size 8.
    ''' </summary>
    Public Overridable Property UsrAlt_ExpRFun() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_ExpRFun, "UsrAlt_ExpRFun"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_ExpRFun, "UsrAlt_ExpRFun"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' Reads return String.Empty for a null column and the GetShortAsString text otherwise. Writes
    ''' treat String.Empty as null, and because VB string equality counts Nothing as empty,
    ''' assigning Nothing also nulls the column. Other text is converted by SetShortAsString and
    ''' stored through the typed setter, so "12" ends up as the Short 12.
    ''' </summary>
    Public Overridable Property s_Num_ExpRFun() As String
        Get
            If MyBase.IsColumnNull("Num_ExpRFun") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_ExpRFun, "Num_ExpRFun"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_ExpRFun")
            Else
                Me.Num_ExpRFun = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCapRH_ExpRFun() As String
        Get
            If MyBase.IsColumnNull("NumCapRH_ExpRFun") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_ExpRFun, "NumCapRH_ExpRFun"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumCapRH_ExpRFun")
            Else
                Me.NumCapRH_ExpRFun = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text goes through SetDateTimeAsString and then the typed setter. An empty string nulls
    ''' the column instead of storing a date.
    ''' </summary>
    Public Overridable Property s_DataInicio_ExpRFun() As String
        Get
            If MyBase.IsColumnNull("DataInicio_ExpRFun") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_ExpRFun, "DataInicio_ExpRFun"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataInicio_ExpRFun")
            Else
                Me.DataInicio_ExpRFun = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataTermino_ExpRFun() As String
        Get
            If MyBase.IsColumnNull("DataTermino_ExpRFun") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_ExpRFun, "DataTermino_ExpRFun"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataTermino_ExpRFun")
            Else
                Me.DataTermino_ExpRFun = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same empty-to-null rule; a non-empty value passes through SetByteAsString before
    ''' it reaches the Byte property.
    ''' </summary>
    Public Overridable Property s_Anexos_ExpRFun() As String
        Get
            If MyBase.IsColumnNull("Anexos_ExpRFun") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_ExpRFun, "Anexos_ExpRFun"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Anexos_ExpRFun")
            Else
                Me.Anexos_ExpRFun = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_ExpRFun() As String
        Get
            If MyBase.IsColumnNull("DataAlt_ExpRFun") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_ExpRFun, "DataAlt_ExpRFun"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_ExpRFun")
            Else
                Me.DataAlt_ExpRFun = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because empty text maps to null here, a blank user string cannot be stored through this
    ''' property; assigning one clears the column instead.
    ''' </summary>
    Public Overridable Property s_UsrAlt_ExpRFun() As String
        Get
            If MyBase.IsColumnNull("UsrAlt_ExpRFun") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_ExpRFun, "UsrAlt_ExpRFun"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_ExpRFun")
            Else
                Me.UsrAlt_ExpRFun = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The clause is bound to this entity when created and then reused. Its per-column parameter
    ''' cache therefore survives between calls until WhereClauseReset runs.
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
    ''' Built once per entity, like Where. AggregateClauseReset clears what it has cached.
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
    ''' The column list and the placeholders both come from the parameters that CreateParameters
    ''' appends, so they always match in count and order. With QuerySource unchanged, the text
    ''' becomes INSERT INTO [ExposicaoRiscoFunc] ([Num_ExpRFun],...,[UsrAlt_ExpRFun]) VALUES
    ''' (?,?,?,?,?,?,?), and the values bind by position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim colunas As StringBuilder = New StringBuilder()
        Dim valores As StringBuilder = New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        For Each param As UAUADODB.Parameter In cmd.Parameters
            colunas.Append("[")
            ' Stripping the @ turns each parameter name back into its column name. This relies on
            ' the Parameters class naming every parameter as @ plus the column name.
            colunas.Append(param.Name.Replace("@", ""))
            colunas.Append("],")
            valores.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma left by the loop. The builders are
        ' never empty here, because CreateParameters always appends seven parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' The base GetSQLUpdate builds the update text from the same seven parameters, in the order
    ''' CreateParameters appends them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, Num_ExpRFun first, matching the order used in
    ''' LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_ExpRFun)
        cmd.Parameters.Append(Parameters.NumCapRH_ExpRFun)
        ' The declaration text made from the command's parameters goes ahead of the DELETE. The
        ' WHERE condition comes from the base key helper.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The append order is both the column order of the insert statement and the binding order of
    ''' its ? placeholders, so reordering these lines changes which value lands in which column.
    ''' Each Parameters property calls CriaADODBAParameter on every read, so no parameter object is
    ''' held by the class.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Num_ExpRFun)
        cmd.Parameters.Append(Parameters.NumCapRH_ExpRFun)
        cmd.Parameters.Append(Parameters.DataInicio_ExpRFun)
        cmd.Parameters.Append(Parameters.DataTermino_ExpRFun)
        cmd.Parameters.Append(Parameters.Anexos_ExpRFun)
        cmd.Parameters.Append(Parameters.DataAlt_ExpRFun)
        cmd.Parameters.Append(Parameters.UsrAlt_ExpRFun)
    End Sub

    ''' <summary>
    ''' Lists NumCapRH_ExpRFun before Num_ExpRFun; the base key helpers receive the names in this
    ''' order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumCapRH_ExpRFun", "Num_ExpRFun"}
    End Function

    ''' <summary>
    ''' Places the recordset cursor on the zero-based row Index by rewinding and then stepping
    ''' forward, so the cost grows with Index. With RowCount 0 the first branch runs, rewinds and
    ''' makes no moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An Index at or past RowCount rewinds and then moves RowCount - 1 times, which leaves
        ' the cursor on the last row. For example, Index 5 with RowCount 3 gives two moves from
        ' the first row.
        If Not (Index < MyBase.RowCount) Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Not (Index > 0) Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Steps Index times from the first row. For example, Index 2 with RowCount 5 makes two
            ' moves and stops on the third row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The proxy is handed to Query.SetJoins only once, when it is first created. Later calls
    ''' return the same registered list.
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

#Region "Validation"
    ''' <summary>
    ''' Runs only the not-null checks. The Catch rethrows with a bare Throw, which keeps the
    ''' original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objExposicaoRiscoFuncInfo As ExposicaoRiscoFuncInfo)
        Try
            ValidaDadosNotNull(objExposicaoRiscoFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumCapRH_ExpRFun As Integer, ByVal Num_ExpRFun As Short)
        Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects every missing required value before throwing, so a single ExceptionValoresInvalidos
    ''' lists them all. If DataInicio_ExpRFun equals the checked date and UsrAlt_ExpRFun is Nothing,
    ''' campos becomes "DataInicio_ExpRFun,UsrAlt_ExpRFun,", trailing comma included.
    ''' DataTermino_ExpRFun and Anexos_ExpRFun are not checked, consistent with the null handling
    ''' AddNew and GetInfoData give them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objExposicaoRiscoFuncInfo As ExposicaoRiscoFuncInfo)
        Dim campos As String = ""
        Try
            ' A date equal to the value CDate parses from this midnight literal counts as missing.
            If objExposicaoRiscoFuncInfo.DataInicio_ExpRFun = CDate("#12:00:00 AM#") Then campos &= "DataInicio_ExpRFun,"
            If objExposicaoRiscoFuncInfo.DataAlt_ExpRFun = CDate("#12:00:00 AM#") Then campos &= "DataAlt_ExpRFun,"
            ' Only Nothing fails this check; an empty string passes it.
            If objExposicaoRiscoFuncInfo.UsrAlt_ExpRFun Is Nothing Then campos &= "UsrAlt_ExpRFun,"
            If campos <> "" Then Throw New ExceptionValoresInvalidos("", campos)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Info Methods"
    ''' <summary>
    ''' Acts as insert-or-update on the loaded rows. When rows exist, FindByPrimaryKey looks up the
    ''' Info's key, and a new row is added only if that leaves the cursor at EOF; otherwise the
    ''' found row is overwritten. With no rows loaded it always adds. Validation runs first, so an
    ''' invalid Info throws before the recordset is touched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objExposicaoRiscoFuncInfo As ExposicaoRiscoFuncInfo)
        Try
            ValidaDados(objExposicaoRiscoFuncInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objExposicaoRiscoFuncInfo)
                If CType(MyBase.DefaultView, UAUADODB.RecordsetClass).EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If
            Me.Num_ExpRFun = objExposicaoRiscoFuncInfo.Num_ExpRFun
            Me.NumCapRH_ExpRFun = objExposicaoRiscoFuncInfo.NumCapRH_ExpRFun
            Me.DataInicio_ExpRFun = objExposicaoRiscoFuncInfo.DataInicio_ExpRFun
            ' For optional columns, a null in the Info is copied across as a null column rather
            ' than as a value, so a null end date stays null in the row.
            If objExposicaoRiscoFuncInfo.IsColumnNull(objExposicaoRiscoFuncInfo.ColumnNames().DataTermino_ExpRFun) Then
                MyBase.SetColumnNull(objExposicaoRiscoFuncInfo.ColumnNames().DataTermino_ExpRFun)
            Else
                Me.DataTermino_ExpRFun = objExposicaoRiscoFuncInfo.DataTermino_ExpRFun
            End If
            If objExposicaoRiscoFuncInfo.IsColumnNull(objExposicaoRiscoFuncInfo.ColumnNames().Anexos_ExpRFun) Then
                MyBase.SetColumnNull(objExposicaoRiscoFuncInfo.ColumnNames().Anexos_ExpRFun)
            Else
                Me.Anexos_ExpRFun = objExposicaoRiscoFuncInfo.Anexos_ExpRFun
            End If
            Me.DataAlt_ExpRFun = objExposicaoRiscoFuncInfo.DataAlt_ExpRFun
            Me.UsrAlt_ExpRFun = objExposicaoRiscoFuncInfo.UsrAlt_ExpRFun
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then lets the base Insert handle the Info. No check for an existing key is made
    ''' here.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objExposicaoRiscoFuncInfo As ExposicaoRiscoFuncInfo)
        Try
            ValidaDados(objExposicaoRiscoFuncInfo)
            MyBase.Insert(objExposicaoRiscoFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same validation as Insert before the base Alter; the key travels inside the Info.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objExposicaoRiscoFuncInfo As ExposicaoRiscoFuncInfo)
        Try
            ValidaDados(objExposicaoRiscoFuncInfo)
            MyBase.Alter(objExposicaoRiscoFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the two key values in a new Info and delegates to the Info overload, so ValidaDELETE
    ''' is reached twice along this path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumCapRH_ExpRFun As Integer, ByVal Num_ExpRFun As Short)
        Try
            ValidaDELETE(NumCapRH_ExpRFun, Num_ExpRFun)
            Dim info As ExposicaoRiscoFuncInfo = New ExposicaoRiscoFuncInfo()
            info.Num_ExpRFun = Num_ExpRFun
            info.NumCapRH_ExpRFun = NumCapRH_ExpRFun
            Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base Delete, also removes the same key from the rows loaded in this entity, so the
    ''' in-memory set no longer holds it. ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket
    ''' the lookup. With no rows loaded, only the base Delete runs.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objExposicaoRiscoFuncInfo As ExposicaoRiscoFuncInfo)
        Dim entidade As ExposicaoRiscoFunc = New ExposicaoRiscoFunc()
        Try
            ValidaDELETE(objExposicaoRiscoFuncInfo.NumCapRH_ExpRFun, objExposicaoRiscoFuncInfo.Num_ExpRFun)
            MyBase.Delete(objExposicaoRiscoFuncInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' The lookup uses a fresh Info that holds just the two key values.
                Dim infoChave As ExposicaoRiscoFuncInfo = New ExposicaoRiscoFuncInfo()
                infoChave.Num_ExpRFun = objExposicaoRiscoFuncInfo.Num_ExpRFun
                infoChave.NumCapRH_ExpRFun = objExposicaoRiscoFuncInfo.NumCapRH_ExpRFun
                MyBase.FindByPrimaryKey(infoChave)
                ' EOF after the lookup means the key is not among the loaded rows, and nothing is
                ' removed.
                If Not CType(MyBase.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    CType(MyBase.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Both calls pass adAffectCurrent, so they apply only to the record just
                    ' found.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info. Optional columns that are null are skipped, and the
    ''' Info keeps its own values for them.
    ''' </summary>
    Public Function GetInfoData() As ExposicaoRiscoFuncInfo
        Dim info As ExposicaoRiscoFuncInfo = New ExposicaoRiscoFuncInfo()
        ' This test is false when the cursor is at BOF or EOF, which means there is no current
        ' row. In that case the returned info keeps all its defaults.
        If Not CType(MyBase.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(MyBase.DefaultView, UAUADODB.RecordsetClass).BOF Then
            info.Num_ExpRFun = Me.Num_ExpRFun
            info.NumCapRH_ExpRFun = Me.NumCapRH_ExpRFun
            info.DataInicio_ExpRFun = Me.DataInicio_ExpRFun
            If Not MyBase.IsColumnNull("DataTermino_ExpRFun") Then
                info.DataTermino_ExpRFun = Me.DataTermino_ExpRFun
            End If
            If Not MyBase.IsColumnNull("Anexos_ExpRFun") Then
                info.Anexos_ExpRFun = Me.Anexos_ExpRFun
            End If
            info.DataAlt_ExpRFun = Me.DataAlt_ExpRFun
            info.UsrAlt_ExpRFun = Me.UsrAlt_ExpRFun
        End If
        Return info
    End Function
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Holds one cached WhereParameter per column. The first read of a column property creates the
    ''' parameter through TearOff, which also registers it with the entity's Query.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per clause; every column parameter is built through it.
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
		''' <summary>
		''' Each property read here builds a new Equal parameter and adds it to the Query under
		''' QuerySource, so reading the same property twice adds two conditions. The caching
		''' properties of WhereClause are the path that adds each column only once.
		''' </summary>
		<ComVisibleAttribute(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
		#Region "Num_ExpRFun"
			Public ReadOnly Property Num_ExpRFun() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ExpRFun, Parameters.Num_ExpRFun, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		#End Region

		#Region "NumCapRH_ExpRFun"
			Public ReadOnly Property NumCapRH_ExpRFun() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_ExpRFun, Parameters.NumCapRH_ExpRFun, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		#End Region

		#Region "DataInicio_ExpRFun"
			Public ReadOnly Property DataInicio_ExpRFun() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_ExpRFun, Parameters.DataInicio_ExpRFun, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		#End Region

		#Region "DataTermino_ExpRFun"
			Public ReadOnly Property DataTermino_ExpRFun() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_ExpRFun, Parameters.DataTermino_ExpRFun, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		#End Region

		#Region "Anexos_ExpRFun"
			Public ReadOnly Property Anexos_ExpRFun() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_ExpRFun, Parameters.Anexos_ExpRFun, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		#End Region

		#Region "DataAlt_ExpRFun"
			Public ReadOnly Property DataAlt_ExpRFun() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_ExpRFun, Parameters.DataAlt_ExpRFun, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		#End Region

		#Region "UsrAlt_ExpRFun"
			Public ReadOnly Property UsrAlt_ExpRFun() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ExpRFun, Parameters.UsrAlt_ExpRFun, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		#End Region


			Private _clause as WhereClause
		End Class
		#End Region

		''' <summary>
		''' The first read adds the condition to the Query; later reads return that same object
		''' without adding another.
		''' </summary>
		Public ReadOnly Property Num_ExpRFun() As WhereParameter 
			Get
				If _Num_ExpRFun_W Is Nothing Then
					_Num_ExpRFun_W = TearOff.Num_ExpRFun
				End If
				Return _Num_ExpRFun_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_ExpRFun() As WhereParameter 
			Get
				If _NumCapRH_ExpRFun_W Is Nothing Then
					_NumCapRH_ExpRFun_W = TearOff.NumCapRH_ExpRFun
				End If
				Return _NumCapRH_ExpRFun_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_ExpRFun() As WhereParameter 
			Get
				If _DataInicio_ExpRFun_W Is Nothing Then
					_DataInicio_ExpRFun_W = TearOff.DataInicio_ExpRFun
				End If
				Return _DataInicio_ExpRFun_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_ExpRFun() As WhereParameter 
			Get
				If _DataTermino_ExpRFun_W Is Nothing Then
					_DataTermino_ExpRFun_W = TearOff.DataTermino_ExpRFun
				End If
				Return _DataTermino_ExpRFun_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ExpRFun() As WhereParameter 
			Get
				If _Anexos_ExpRFun_W Is Nothing Then
					_Anexos_ExpRFun_W = TearOff.Anexos_ExpRFun
				End If
				Return _Anexos_ExpRFun_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_ExpRFun() As WhereParameter 
			Get
				If _DataAlt_ExpRFun_W Is Nothing Then
					_DataAlt_ExpRFun_W = TearOff.DataAlt_ExpRFun
				End If
				Return _DataAlt_ExpRFun_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ExpRFun() As WhereParameter 
			Get
				If _UsrAlt_ExpRFun_W Is Nothing Then
					_UsrAlt_ExpRFun_W = TearOff.UsrAlt_ExpRFun
				End If
				Return _UsrAlt_ExpRFun_W
			End Get
		End Property

		Private _Num_ExpRFun_W As WhereParameter = Nothing
		Private _NumCapRH_ExpRFun_W As WhereParameter = Nothing
		Private _DataInicio_ExpRFun_W As WhereParameter = Nothing
		Private _DataTermino_ExpRFun_W As WhereParameter = Nothing
		Private _Anexos_ExpRFun_W As WhereParameter = Nothing
		Private _DataAlt_ExpRFun_W As WhereParameter = Nothing
		Private _UsrAlt_ExpRFun_W As WhereParameter = Nothing

		''' <summary>
		''' The cached parameters and the Query's where list are cleared together. With only the
		''' flush, a cached parameter would still be returned but no longer registered, because the
		''' properties register only when their cache is empty.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_ExpRFun_W = Nothing
		_NumCapRH_ExpRFun_W = Nothing
		_DataInicio_ExpRFun_W = Nothing
		_DataTermino_ExpRFun_W = Nothing
		_Anexos_ExpRFun_W = Nothing
		_DataAlt_ExpRFun_W = Nothing
		_UsrAlt_ExpRFun_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every condition; only the constructor sets it.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters, which are added to the Query without a
    ''' QuerySource argument.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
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

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Like the where tear-off, every read adds a fresh AggregateParameter to the Query.
		''' </summary>
		<ComVisibleAttribute(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Num_ExpRFun() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ExpRFun, Parameters.Num_ExpRFun)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCapRH_ExpRFun() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_ExpRFun, Parameters.NumCapRH_ExpRFun)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataInicio_ExpRFun() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_ExpRFun, Parameters.DataInicio_ExpRFun)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataTermino_ExpRFun() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_ExpRFun, Parameters.DataTermino_ExpRFun)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_ExpRFun() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_ExpRFun, Parameters.Anexos_ExpRFun)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_ExpRFun() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_ExpRFun, Parameters.DataAlt_ExpRFun)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ExpRFun() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ExpRFun, Parameters.UsrAlt_ExpRFun)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached after the first read, so repeated access does not add the aggregate again.
		''' </summary>
		Public ReadOnly Property Num_ExpRFun() As AggregateParameter 
			Get
				If _Num_ExpRFun_W Is Nothing Then
					_Num_ExpRFun_W = TearOff.Num_ExpRFun
				End If
				Return _Num_ExpRFun_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_ExpRFun() As AggregateParameter 
			Get
				If _NumCapRH_ExpRFun_W Is Nothing Then
					_NumCapRH_ExpRFun_W = TearOff.NumCapRH_ExpRFun
				End If
				Return _NumCapRH_ExpRFun_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_ExpRFun() As AggregateParameter 
			Get
				If _DataInicio_ExpRFun_W Is Nothing Then
					_DataInicio_ExpRFun_W = TearOff.DataInicio_ExpRFun
				End If
				Return _DataInicio_ExpRFun_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_ExpRFun() As AggregateParameter 
			Get
				If _DataTermino_ExpRFun_W Is Nothing Then
					_DataTermino_ExpRFun_W = TearOff.DataTermino_ExpRFun
				End If
				Return _DataTermino_ExpRFun_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ExpRFun() As AggregateParameter 
			Get
				If _Anexos_ExpRFun_W Is Nothing Then
					_Anexos_ExpRFun_W = TearOff.Anexos_ExpRFun
				End If
				Return _Anexos_ExpRFun_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_ExpRFun() As AggregateParameter 
			Get
				If _DataAlt_ExpRFun_W Is Nothing Then
					_DataAlt_ExpRFun_W = TearOff.DataAlt_ExpRFun
				End If
				Return _DataAlt_ExpRFun_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ExpRFun() As AggregateParameter 
			Get
				If _UsrAlt_ExpRFun_W Is Nothing Then
					_UsrAlt_ExpRFun_W = TearOff.UsrAlt_ExpRFun
				End If
				Return _UsrAlt_ExpRFun_W
			End Get
		End Property

		Private _Num_ExpRFun_W As AggregateParameter = Nothing
		Private _NumCapRH_ExpRFun_W As AggregateParameter = Nothing
		Private _DataInicio_ExpRFun_W As AggregateParameter = Nothing
		Private _DataTermino_ExpRFun_W As AggregateParameter = Nothing
		Private _Anexos_ExpRFun_W As AggregateParameter = Nothing
		Private _DataAlt_ExpRFun_W As AggregateParameter = Nothing
		Private _UsrAlt_ExpRFun_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the Query's aggregates together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_ExpRFun_W = Nothing
		_NumCapRH_ExpRFun_W = Nothing
		_DataInicio_ExpRFun_W = Nothing
		_DataTermino_ExpRFun_W = Nothing
		_Anexos_ExpRFun_W = Nothing
		_DataAlt_ExpRFun_W = Nothing
		_UsrAlt_ExpRFun_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

#End Region	

#Region "Properties" 
    ''' <summary>
    ''' A COM-visible view of the column names, returned by ColumnNamesCOM; the ColumnNames
    ''' constants below sit in a class marked not visible to COM.
    ''' </summary>
    <ComClass()>
    Public Class ExposicaoRiscoFuncColumnNames
	
		Public ReadOnly Property Num_ExpRFun() As String
			Get
				Return ColumnNames.Num_ExpRFun
			End Get
		End Property

		Public ReadOnly Property NumCapRH_ExpRFun() As String
			Get
				Return ColumnNames.NumCapRH_ExpRFun
			End Get
		End Property

		Public ReadOnly Property DataInicio_ExpRFun() As String
			Get
				Return ColumnNames.DataInicio_ExpRFun
			End Get
		End Property

		Public ReadOnly Property DataTermino_ExpRFun() As String
			Get
				Return ColumnNames.DataTermino_ExpRFun
			End Get
		End Property

		Public ReadOnly Property Anexos_ExpRFun() As String
			Get
				Return ColumnNames.Anexos_ExpRFun
			End Get
		End Property

		Public ReadOnly Property DataAlt_ExpRFun() As String
			Get
				Return ColumnNames.DataAlt_ExpRFun
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ExpRFun() As String
			Get
				Return ColumnNames.UsrAlt_ExpRFun
			End Get
		End Property

    End Class


    ''' <summary>
    ''' These constants must match the literal names used in the typed properties, the IsColumnNull
    ''' calls and GetPrimaryKeyFields, which repeat the strings instead of using the constants.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public class ColumnNames

        Public Const Num_ExpRFun As String = "Num_ExpRFun"
        Public Const NumCapRH_ExpRFun As String = "NumCapRH_ExpRFun"
        Public Const DataInicio_ExpRFun As String = "DataInicio_ExpRFun"
        Public Const DataTermino_ExpRFun As String = "DataTermino_ExpRFun"
        Public Const Anexos_ExpRFun As String = "Anexos_ExpRFun"
        Public Const DataAlt_ExpRFun As String = "DataAlt_ExpRFun"
        Public Const UsrAlt_ExpRFun As String = "UsrAlt_ExpRFun"
	End Class

    ''' <summary>
    ''' Each name is @ plus the column name, which the insert and join code rely on when they strip
    ''' the @. Size 0 is passed for the fixed-width types and 8 for the VarChar column.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public class Parameters

        Public Shared ReadOnly Property Num_ExpRFun() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ExpRFun", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCapRH_ExpRFun() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_ExpRFun", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicio_ExpRFun() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_ExpRFun", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataTermino_ExpRFun() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_ExpRFun", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_ExpRFun() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ExpRFun", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_ExpRFun() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_ExpRFun", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_ExpRFun() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ExpRFun", SqlDbType.VarChar, 8)
            End Get
        End Property
	End Class	

    ''' <summary>
    ''' Seven auto properties, one per column, all starting as Nothing.
    ''' </summary>
    Private Class MyFields
        Public Property Num_ExpRFun As UAUADODB.Field
        Public Property NumCapRH_ExpRFun As UAUADODB.Field
        Public Property DataInicio_ExpRFun As UAUADODB.Field
        Public Property DataTermino_ExpRFun As UAUADODB.Field
        Public Property Anexos_ExpRFun As UAUADODB.Field
        Public Property DataAlt_ExpRFun As UAUADODB.Field
        Public Property UsrAlt_ExpRFun As UAUADODB.Field
    End Class
#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy. Its column properties return join conditions
    ''' stored in that parameter's JoinConditions dictionary.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause. JoinsProxy builds a new JoinClause on each lookup, so this
        ''' tear-off and the _J caches belong to one wrapper, while JoinConditions belongs to the
        ''' wrapped JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get

                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff

            End Get
        End Property

        ''' <summary>
        ''' Add ResultColum from a JOINED Table, ex AddResultColumn("CodigoCliente")
        ''' with auto JOIN condition to the parent table
        ''' </summary>
        ''' <param name="ColumnName"></param>
        ''' <remarks></remarks>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached conditions together, so the properties rebuild
        ''' conditions instead of returning ones that were already removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_ExpRFun_J = Nothing
            _NumCapRH_ExpRFun_J = Nothing
            _DataInicio_ExpRFun_J = Nothing
            _DataTermino_ExpRFun_J = Nothing
            _Anexos_ExpRFun_J = Nothing
            _DataAlt_ExpRFun_J = Nothing
            _UsrAlt_ExpRFun_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause , ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim Condition As JoinCondition
            Dim ColumnName As String
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName =  "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Condition = _joinparameter.JoinConditions(ColumnName)
            Else
                Condition = new JoinCondition(ColumnName, ColumnParameter,"", Operand , false, Nothing, Nothing)
                _joinparameter.AddJoinCondition(Condition)
            End If

            Return  Condition

        End Function

        ''' <summary>
        ''' Reuses a condition already stored under the plain column name. Otherwise it creates one
        ''' with Equal and the literal table name ExposicaoRiscoFunc, and adds it to the
        ''' JoinParameter.
        ''' </summary>
        <ComVisibleAttribute(False)>
        Public Class TearOffJoinParameter
		
            Public ReadOnly Property Num_ExpRFun() As JoinCondition 
                Get
                    If _clause.JoinConditions.ContainsKey( ColumnNames.Num_ExpRFun) Then
                    Return _clause.JoinConditions(ColumnNames.Num_ExpRFun)
                    Else
                    Dim WhereC As JoinCondition = New JoinCondition(ColumnNames.Num_ExpRFun, Parameters.Num_ExpRFun,"",WhereParameter.Operand.Equal,false,Nothing, "ExposicaoRiscoFunc")
                    _clause.AddJoinCondition(WhereC)
                    Return WhereC
                    End If
                End Get
            End Property		

            Public ReadOnly Property NumCapRH_ExpRFun() As JoinCondition 
                Get
                    If _clause.JoinConditions.ContainsKey( ColumnNames.NumCapRH_ExpRFun) Then
                    Return _clause.JoinConditions(ColumnNames.NumCapRH_ExpRFun)
                    Else
                    Dim WhereC As JoinCondition = New JoinCondition(ColumnNames.NumCapRH_ExpRFun, Parameters.NumCapRH_ExpRFun,"",WhereParameter.Operand.Equal,false,Nothing, "ExposicaoRiscoFunc")
                    _clause.AddJoinCondition(WhereC)
                    Return WhereC
                    End If
                End Get
            End Property		

            Public ReadOnly Property DataInicio_ExpRFun() As JoinCondition 
                Get
                    If _clause.JoinConditions.ContainsKey( ColumnNames.DataInicio_ExpRFun) Then
                    Return _clause.JoinConditions(ColumnNames.DataInicio_ExpRFun)
                    Else
                    Dim WhereC As JoinCondition = New JoinCondition(ColumnNames.DataInicio_ExpRFun, Parameters.DataInicio_ExpRFun,"",WhereParameter.Operand.Equal,false,Nothing, "ExposicaoRiscoFunc")
                    _clause.AddJoinCondition(WhereC)
                    Return WhereC
                    End If
                End Get
            End Property		

            Public ReadOnly Property DataTermino_ExpRFun() As JoinCondition 
                Get
                    If _clause.JoinConditions.ContainsKey( ColumnNames.DataTermino_ExpRFun) Then
                    Return _clause.JoinConditions(ColumnNames.DataTermino_ExpRFun)
                    Else
                    Dim WhereC As JoinCondition = New JoinCondition(ColumnNames.DataTermino_ExpRFun, Parameters.DataTermino_ExpRFun,"",WhereParameter.Operand.Equal,false,Nothing, "ExposicaoRiscoFunc")
                    _clause.AddJoinCondition(WhereC)
                    Return WhereC
                    End If
                End Get
            End Property		

            Public ReadOnly Property Anexos_ExpRFun() As JoinCondition 
                Get
                    If _clause.JoinConditions.ContainsKey( ColumnNames.Anexos_ExpRFun) Then
                    Return _clause.JoinConditions(ColumnNames.Anexos_ExpRFun)
                    Else
                    Dim WhereC As JoinCondition = New JoinCondition(ColumnNames.Anexos_ExpRFun, Parameters.Anexos_ExpRFun,"",WhereParameter.Operand.Equal,false,Nothing, "ExposicaoRiscoFunc")
                    _clause.AddJoinCondition(WhereC)
                    Return WhereC
                    End If
                End Get
            End Property		

            Public ReadOnly Property DataAlt_ExpRFun() As JoinCondition 
                Get
                    If _clause.JoinConditions.ContainsKey( ColumnNames.DataAlt_ExpRFun) Then
                    Return _clause.JoinConditions(ColumnNames.DataAlt_ExpRFun)
                    Else
                    Dim WhereC As JoinCondition = New JoinCondition(ColumnNames.DataAlt_ExpRFun, Parameters.DataAlt_ExpRFun,"",WhereParameter.Operand.Equal,false,Nothing, "ExposicaoRiscoFunc")
                    _clause.AddJoinCondition(WhereC)
                    Return WhereC
                    End If
                End Get
            End Property		

            Public ReadOnly Property UsrAlt_ExpRFun() As JoinCondition 
                Get
                    If _clause.JoinConditions.ContainsKey( ColumnNames.UsrAlt_ExpRFun) Then
                    Return _clause.JoinConditions(ColumnNames.UsrAlt_ExpRFun)
                    Else
                    Dim WhereC As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_ExpRFun, Parameters.UsrAlt_ExpRFun,"",WhereParameter.Operand.Equal,false,Nothing, "ExposicaoRiscoFunc")
                    _clause.AddJoinCondition(WhereC)
                    Return WhereC
                    End If
                End Get
            End Property		


            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Private _clause as JoinParameter

        End Class
	
		Private _Num_ExpRFun_J As JoinCondition = Nothing
		Private _NumCapRH_ExpRFun_J As JoinCondition = Nothing
		Private _DataInicio_ExpRFun_J As JoinCondition = Nothing
		Private _DataTermino_ExpRFun_J As JoinCondition = Nothing
		Private _Anexos_ExpRFun_J As JoinCondition = Nothing
		Private _DataAlt_ExpRFun_J As JoinCondition = Nothing
		Private _UsrAlt_ExpRFun_J As JoinCondition = Nothing

        ''' <summary>
        ''' Cached after the first access. The tear-off already returns a stored condition, so this
        ''' cache only saves the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Num_ExpRFun() As JoinCondition
            Get
                If _Num_ExpRFun_J Is Nothing Then
                    _Num_ExpRFun_J = TearOff.Num_ExpRFun
                End If
                Return _Num_ExpRFun_J
            End Get
        End Property

        Public ReadOnly Property NumCapRH_ExpRFun() As JoinCondition
            Get
                If _NumCapRH_ExpRFun_J Is Nothing Then
                    _NumCapRH_ExpRFun_J = TearOff.NumCapRH_ExpRFun
                End If
                Return _NumCapRH_ExpRFun_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_ExpRFun() As JoinCondition
            Get
                If _DataInicio_ExpRFun_J Is Nothing Then
                    _DataInicio_ExpRFun_J = TearOff.DataInicio_ExpRFun
                End If
                Return _DataInicio_ExpRFun_J
            End Get
        End Property

        Public ReadOnly Property DataTermino_ExpRFun() As JoinCondition
            Get
                If _DataTermino_ExpRFun_J Is Nothing Then
                    _DataTermino_ExpRFun_J = TearOff.DataTermino_ExpRFun
                End If
                Return _DataTermino_ExpRFun_J
            End Get
        End Property

        Public ReadOnly Property Anexos_ExpRFun() As JoinCondition
            Get
                If _Anexos_ExpRFun_J Is Nothing Then
                    _Anexos_ExpRFun_J = TearOff.Anexos_ExpRFun
                End If
                Return _Anexos_ExpRFun_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_ExpRFun() As JoinCondition
            Get
                If _DataAlt_ExpRFun_J Is Nothing Then
                    _DataAlt_ExpRFun_J = TearOff.DataAlt_ExpRFun
                End If
                Return _DataAlt_ExpRFun_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ExpRFun() As JoinCondition
            Get
                If _UsrAlt_ExpRFun_J Is Nothing Then
                    _UsrAlt_ExpRFun_J = TearOff.UsrAlt_ExpRFun
                End If
                Return _UsrAlt_ExpRFun_J
            End Get
        End Property

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

#End Region

    #Region "Joins Proxy"
    ''' <summary>
    ''' Indexing by alias returns a new JoinClause around the stored JoinParameter, or Nothing when
    ''' the alias is absent, so callers must check for Nothing before use.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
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

    #End Region
    
End Class
