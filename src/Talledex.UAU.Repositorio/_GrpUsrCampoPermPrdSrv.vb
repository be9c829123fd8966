' Maps the GrpUsrCampoPermPrdSrv table onto an ADO-based entity built on SqlClientEntity. Five key
' columns (CodGrupo, Campo, Tabela, Empresa, Prod) plus UsrCad and DataCad make up each row. Typed
' properties read and write the current row of the loaded recordset. The s_ properties give a
' string view in which an empty string stands for a database null. Insert, update and delete
' commands all take their parameters from the one Parameters factory, and the parameter names
' minus '@' double as column names. The Info-based methods validate a GrpUsrCampoPermPrdSrvInfo,
' hand it to the base class and keep the in-memory rows in step, while the nested Where, Aggregate
' and Join helpers lazily create per-column query parameters and register them on the entity's
' Query object.
#Region "Includes"
Imports System
Imports System.Data
Imports System.Text
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB
#End Region

''' <summary>
''' Declared MustInherit, so it is only instantiated through a derived class. Every statement built
''' here takes its table name from QuerySource, which the constructor sets, so that one value
''' decides which table the whole entity targets.
''' </summary>
Public MustInherit Class _GrpUsrCampoPermPrdSrv
    Inherits SqlClientEntity
    Public Sub New()
        ' QuerySource must be set before any load, command or Where/Join registration runs.
        ' LoadAll, LoadByPrimaryKey, the insert and delete commands and the where tear-off all
        ' read it.
        Me.QuerySource = "GrpUsrCampoPermPrdSrv"
    End Sub
    ''' <summary>
    ''' The parameterless AddNew only forwards to the base. The Info overload further down is the
    ''' one that validates and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    ''' <summary>
    ''' Loads every row of the table with no filter. Passing Nothing as the parameter dictionary
    ''' means the statement runs without parameters, and the Boolean is whatever LoadFromSql
    ''' returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function
    ''' <summary>
    ''' Loads the row whose five key columns match the arguments. The ListDictionary is keyed by the
    ''' Parameter objects from the Parameters class, each paired with its argument. ListDictionary
    ''' keeps insertion order, so the parameters go in as CodGrupo, Campo, Tabela, Empresa, Prod.
    ''' That differs from both the argument order and GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Campo_gucp As String, ByVal CodGrupo_gucp As String, ByVal Empresa_gucp As Short, ByVal Prod_gucp As Integer, ByVal Tabela_gucp As String) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim whereSql As String = ""
        parametros.Add(Parameters.CodGrupo_gucp, CodGrupo_gucp)
        parametros.Add(Parameters.Campo_gucp, Campo_gucp)
        parametros.Add(Parameters.Tabela_gucp, Tabela_gucp)
        parametros.Add(Parameters.Empresa_gucp, Empresa_gucp)
        parametros.Add(Parameters.Prod_gucp, Prod_gucp)
        ' The text produced from the parameter list goes ahead of the SELECT, so the final
        ' statement is that prefix followed by the query.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' whereSql is still empty here, so this line ends with "WHERE ". The key condition is only
        ' added by the next two lines. Moving the GetWherePrimaryKey call above this line would
        ' put the condition into the text twice.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        whereSql = Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & whereSql, parametros, CommandTypeEnum.adCmdText)
    End Function
    ''' <summary>
    ''' Backing instance for ColumnNamesCOM. It is created on the first call and then reused, so all
    ''' callers on one entity share it.
    ''' </summary>
    Dim uf As GrpUsrCampoPermPrdSrvColumnNames = Nothing
    Public Function ColumnNamesCOM() As GrpUsrCampoPermPrdSrvColumnNames
        If uf Is Nothing Then
            uf = New GrpUsrCampoPermPrdSrvColumnNames
        End If
        Return uf
    End Function
    ''' <summary>
    ''' Typed accessor over the current row. GetField is given the MyFields slot for the column
    ''' together with its name, and GetString/SetString convert between that field and a String. The
    ''' typed properties below follow the same pattern with GetShort, GetInteger and GetDateTime.
    ''' </summary>
    Public Overridable Property CodGrupo_gucp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodGrupo_gucp, "CodGrupo_gucp"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CodGrupo_gucp, "CodGrupo_gucp"), value)
        End Set
    End Property
    Public Overridable Property Campo_gucp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Campo_gucp, "Campo_gucp"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Campo_gucp, "Campo_gucp"), value)
        End Set
    End Property
    Public Overridable Property Tabela_gucp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Tabela_gucp, "Tabela_gucp"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Tabela_gucp, "Tabela_gucp"), value)
        End Set
    End Property
    ''' <summary>
    ''' Empresa is a Short and Prod an Integer, matching the SmallInt and Int types declared for
    ''' their parameters in the Parameters class.
    ''' </summary>
    Public Overridable Property Empresa_gucp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_gucp, "Empresa_gucp"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_gucp, "Empresa_gucp"), value)
        End Set
    End Property
    Public Overridable Property Prod_gucp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Prod_gucp, "Prod_gucp"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Prod_gucp, "Prod_gucp"), value)
        End Set
    End Property
    Public Overridable Property UsrCad_gucp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_gucp, "UsrCad_gucp"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_gucp, "UsrCad_gucp"), value)
        End Set
    End Property
    Public Overridable Property DataCad_gucp() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_gucp, "DataCad_gucp"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_gucp, "DataCad_gucp"), value)
        End Set
    End Property
    ''' <summary>
    ''' String view of CodGrupo_gucp. Reading a null column returns String.Empty without calling the
    ''' typed getter. Writing String.Empty sets the column to null, and because the Visual Basic =
    ''' operator treats Nothing as equal to an empty string, assigning Nothing nulls it too. Any
    ''' other text goes through SetStringAsString and then the typed property, so it is stored as
    ''' CodGrupo_gucp would store it.
    ''' </summary>
    Public Overridable Property s_CodGrupo_gucp() As String
        Get
            If Me.IsColumnNull("CodGrupo_gucp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodGrupo_gucp, "CodGrupo_gucp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CodGrupo_gucp")
            Else
                Me.CodGrupo_gucp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Campo_gucp() As String
        Get
            If Me.IsColumnNull("Campo_gucp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Campo_gucp, "Campo_gucp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Campo_gucp")
            Else
                Me.Campo_gucp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Tabela_gucp() As String
        Get
            If Me.IsColumnNull("Tabela_gucp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Tabela_gucp, "Tabela_gucp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Tabela_gucp")
            Else
                Me.Tabela_gucp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The text is converted by SetShortAsString before reaching Empresa_gucp, so s_Empresa_gucp =
    ''' "12" stores the Short 12. Assigning "" stores null, not zero. Reading a null back gives "",
    ''' and a stored 12 comes back through GetShortAsString.
    ''' </summary>
    Public Overridable Property s_Empresa_gucp() As String
        Get
            If Me.IsColumnNull("Empresa_gucp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_gucp, "Empresa_gucp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Empresa_gucp")
            Else
                Me.Empresa_gucp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The same rule holds for Prod with Integer conversion. Empty text means null and never zero,
    ''' so a caller that needs zero must pass "0".
    ''' </summary>
    Public Overridable Property s_Prod_gucp() As String
        Get
            If Me.IsColumnNull("Prod_gucp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_gucp, "Prod_gucp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Prod_gucp")
            Else
                Me.Prod_gucp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrCad_gucp() As String
        Get
            If Me.IsColumnNull("UsrCad_gucp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_gucp, "UsrCad_gucp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UsrCad_gucp")
            Else
                Me.UsrCad_gucp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' DataCad text passes through SetDateTimeAsString before reaching the DateTime property, so
    ''' the accepted text format is whatever that conversion accepts. Empty text stores null.
    ''' </summary>
    Public Overridable Property s_DataCad_gucp() As String
        Get
            If Me.IsColumnNull("DataCad_gucp") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_gucp, "DataCad_gucp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataCad_gucp")
            Else
                Me.DataCad_gucp = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' There is one WhereClause per entity, created on first use. Its column properties register
    ''' parameters on this entity's Query, so conditions accumulate there until WhereClauseReset is
    ''' called.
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
    ''' There is one AggregateClause per entity, created lazily like Where. Aggregate parameters
    ''' added through it stay on the Query until AggregateClauseReset flushes them.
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
    ''' Builds a positional INSERT from the parameters that CreateParameters appends. Each parameter
    ''' name, with '@' removed, becomes a bracketed column and adds one '?' marker, so columns and
    ''' markers follow the parameter order. With the seven parameters here the text is INSERT INTO
    ''' [GrpUsrCampoPermPrdSrv] ([CodGrupo_gucp],[Campo_gucp],...,[DataCad_gucp]) VALUES
    ''' (?,?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim columns As New StringBuilder()
        Dim values As New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        For Each param As Parameter In cmd.Parameters
            columns.Append("[")
            ' Replace removes every '@' in the name, not only the leading one, so the column name
            ' is taken as the parameter name with all '@' characters dropped.
            columns.Append(param.Name.Replace("@", ""))
            columns.Append("],")
            values.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma that the loop leaves on both lists.
        ' This needs at least one parameter: with none, the length would be zero and the call
        ' would get a negative length.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
        Return cmd
    End Function
    ''' <summary>
    ''' The update text comes from the base GetSQLUpdate. It is built from the same seven
    ''' parameters, in the same order as the insert.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function
    ''' <summary>
    ''' The delete command carries only the five key parameters, in the same order as the first five
    ''' in CreateParameters. Its text is the CriaDeclaracaoParametros output for those parameters,
    ''' followed by a DELETE whose WHERE comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim pkwerparams As New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.CodGrupo_gucp)
        cmd.Parameters.Append(Parameters.Campo_gucp)
        cmd.Parameters.Append(Parameters.Tabela_gucp)
        cmd.Parameters.Append(Parameters.Empresa_gucp)
        cmd.Parameters.Append(Parameters.Prod_gucp)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd
    End Function
    ''' <summary>
    ''' This is the one place that fixes the parameter order for insert and update: the five key
    ''' columns, then UsrCad and DataCad. GetInsertCommand derives both its column names and its
    ''' markers from this list, so a parameter added here also appears in the INSERT.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.CodGrupo_gucp)
        cmd.Parameters.Append(Parameters.Campo_gucp)
        cmd.Parameters.Append(Parameters.Tabela_gucp)
        cmd.Parameters.Append(Parameters.Empresa_gucp)
        cmd.Parameters.Append(Parameters.Prod_gucp)
        cmd.Parameters.Append(Parameters.UsrCad_gucp)
        cmd.Parameters.Append(Parameters.DataCad_gucp)
    End Sub
    ''' <summary>
    ''' Lists the key column names alphabetically. That is the same order as the arguments of
    ''' LoadByPrimaryKey and Delete, but not the order in which CreateParameters appends the
    ''' parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Campo_gucp", "CodGrupo_gucp", "Empresa_gucp", "Prod_gucp", "Tabela_gucp"}
    End Function
    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. An Index
    ''' at or above RowCount steps RowCount - 1 times, which ends on the last row. An Index of
    ''' zero or less stays on the first row. With RowCount 3, Index 2 steps twice to the third
    ''' row, and Index 7 steps twice and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0, any Index takes this branch. Rewind runs, and the loop from 0 to -2
        ' does not run at all.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Created once per entity. The same JoinsProxy is handed to Query.SetJoins only on the first
    ''' access, so later reads return the list the Query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
    ''' <summary>
    ''' Holds one Field slot per column, which every typed property passes to GetField.
    ''' </summary>
    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
#Region "ExtraMethods"
    ''' <summary>
    ''' Validation entry point for AddNew, Insert and Alter, and it performs only the not-null
    ''' check. The bare Throw rethrows the original exception with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objGrpUsrCampoPermPrdSrvInfo As GrpUsrCampoPermPrdSrvInfo)
        Try
            '''''  validar os campos antes de passar para o banco  '''''
            ValidaDadosNotNull(objGrpUsrCampoPermPrdSrvInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Campo_gucp As String, ByVal CodGrupo_gucp As String, ByVal Empresa_gucp As Short, ByVal Prod_gucp As Integer, ByVal Tabela_gucp As String)
    End Sub
    ''' <summary>
    ''' Collects the names of missing required fields into one comma-separated string and throws
    ''' once, so the caller sees every missing field together. Empresa and Prod are not checked. If
    ''' CodGrupo and UsrCad are Nothing, campos ends up as "CodGrupo_gucp,UsrCad_gucp,", trailing
    ''' comma included, and that string goes to ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objGrpUsrCampoPermPrdSrvInfo As GrpUsrCampoPermPrdSrvInfo)
        Dim campos As String = ""
        Try
            If objGrpUsrCampoPermPrdSrvInfo.CodGrupo_gucp Is Nothing Then
                campos = campos & "CodGrupo_gucp,"
            End If
            If objGrpUsrCampoPermPrdSrvInfo.Campo_gucp Is Nothing Then
                campos = campos & "Campo_gucp,"
            End If
            If objGrpUsrCampoPermPrdSrvInfo.Tabela_gucp Is Nothing Then
                campos = campos & "Tabela_gucp,"
            End If
            If objGrpUsrCampoPermPrdSrvInfo.UsrCad_gucp Is Nothing Then
                campos = campos & "UsrCad_gucp,"
            End If
            If objGrpUsrCampoPermPrdSrvInfo.DataCad_gucp = "#12:00:00 AM#" Then
                campos = campos & "DataCad_gucp,"
            End If
            ' An empty campos means no checked field was flagged, and the method returns normally.
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Adds or overwrites a row in the loaded recordset from an Info object. After validation, when
    ''' rows are loaded it looks the key up with FindByPrimaryKey. If that leaves the view at EOF a
    ''' new row is added; otherwise the row the lookup left current is reused. With no rows loaded
    ''' it always adds. Either way, the seven fields are then copied onto the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objGrpUsrCampoPermPrdSrvInfo As GrpUsrCampoPermPrdSrvInfo)
        Try
            ValidaDados(objGrpUsrCampoPermPrdSrvInfo)
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objGrpUsrCampoPermPrdSrvInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The copy writes to whichever row is current. For a matching existing row, the key
            ' fields are rewritten with equal values and UsrCad and DataCad are replaced.
            Me.CodGrupo_gucp = objGrpUsrCampoPermPrdSrvInfo.CodGrupo_gucp
            Me.Campo_gucp = objGrpUsrCampoPermPrdSrvInfo.Campo_gucp
            Me.Tabela_gucp = objGrpUsrCampoPermPrdSrvInfo.Tabela_gucp
            Me.Empresa_gucp = objGrpUsrCampoPermPrdSrvInfo.Empresa_gucp
            Me.Prod_gucp = objGrpUsrCampoPermPrdSrvInfo.Prod_gucp
            Me.UsrCad_gucp = objGrpUsrCampoPermPrdSrvInfo.UsrCad_gucp
            Me.DataCad_gucp = objGrpUsrCampoPermPrdSrvInfo.DataCad_gucp
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validation runs first, so an Info with a flagged field never reaches the base Insert.
    ''' Otherwise the same object is passed on unchanged.
    ''' </summary>
    Public Sub Insert(ByVal objGrpUsrCampoPermPrdSrvInfo As GrpUsrCampoPermPrdSrvInfo)
        Try
            ValidaDados(objGrpUsrCampoPermPrdSrvInfo)
            MyBase.Insert(objGrpUsrCampoPermPrdSrvInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Updates go through the same validation, so UsrCad and DataCad must be filled even when only
    ''' other data is meant to change.
    ''' </summary>
    Public Sub Alter(ByVal objGrpUsrCampoPermPrdSrvInfo As GrpUsrCampoPermPrdSrvInfo)
        Try
            ValidaDados(objGrpUsrCampoPermPrdSrvInfo)
            MyBase.Alter(objGrpUsrCampoPermPrdSrvInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes by key values. It builds an Info holding only the five key fields, leaving UsrCad
    ''' and DataCad at their defaults, and passes it to the Info overload. That overload calls the
    ''' base Delete and also removes the row from the loaded recordset.
    ''' </summary>
    Public Sub Delete(ByVal Campo_gucp As String, ByVal CodGrupo_gucp As String, ByVal Empresa_gucp As Short, ByVal Prod_gucp As Integer, ByVal Tabela_gucp As String)
        Try
            ValidaDELETE(Campo_gucp, CodGrupo_gucp, Empresa_gucp, Prod_gucp, Tabela_gucp)
            Dim objGrpUsrCampoPermPrdSrvInfo As New GrpUsrCampoPermPrdSrvInfo
            objGrpUsrCampoPermPrdSrvInfo.CodGrupo_gucp = CodGrupo_gucp
            objGrpUsrCampoPermPrdSrvInfo.Campo_gucp = Campo_gucp
            objGrpUsrCampoPermPrdSrvInfo.Tabela_gucp = Tabela_gucp
            objGrpUsrCampoPermPrdSrvInfo.Empresa_gucp = Empresa_gucp
            objGrpUsrCampoPermPrdSrvInfo.Prod_gucp = Prod_gucp
            Me.Delete(objGrpUsrCampoPermPrdSrvInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes through the base class, then removes the matching row from the loaded recordset too,
    ''' so the in-memory view agrees. The position and filter are saved before the lookup and
    ''' restored after it, because the lookup can change the current row. The lookup uses a fresh
    ''' Info holding just the five key fields. If nothing matches, the view is at EOF and nothing is
    ''' removed; with no rows loaded, the whole block is skipped.
    ''' </summary>
    Public Sub Delete(ByVal objGrpUsrCampoPermPrdSrvInfo As GrpUsrCampoPermPrdSrvInfo)
        Dim dataentity As New GrpUsrCampoPermPrdSrv
        Try
            ValidaDELETE(objGrpUsrCampoPermPrdSrvInfo.Campo_gucp, objGrpUsrCampoPermPrdSrvInfo.CodGrupo_gucp, objGrpUsrCampoPermPrdSrvInfo.Empresa_gucp, objGrpUsrCampoPermPrdSrvInfo.Prod_gucp, objGrpUsrCampoPermPrdSrvInfo.Tabela_gucp)
            MyBase.Delete(objGrpUsrCampoPermPrdSrvInfo)
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                Dim objGrpUsrCampoPermPrdSrvInfoCH As New GrpUsrCampoPermPrdSrvInfo
                objGrpUsrCampoPermPrdSrvInfoCH.CodGrupo_gucp = objGrpUsrCampoPermPrdSrvInfo.CodGrupo_gucp
                objGrpUsrCampoPermPrdSrvInfoCH.Campo_gucp = objGrpUsrCampoPermPrdSrvInfo.Campo_gucp
                objGrpUsrCampoPermPrdSrvInfoCH.Tabela_gucp = objGrpUsrCampoPermPrdSrvInfo.Tabela_gucp
                objGrpUsrCampoPermPrdSrvInfoCH.Empresa_gucp = objGrpUsrCampoPermPrdSrvInfo.Empresa_gucp
                objGrpUsrCampoPermPrdSrvInfoCH.Prod_gucp = objGrpUsrCampoPermPrdSrvInfo.Prod_gucp
                MyBase.FindByPrimaryKey(objGrpUsrCampoPermPrdSrvInfoCH)
                If Me.DefaultView.EOF = False Then
                    ' Both calls use adAffectCurrent, so only the found row is deleted and
                    ' accepted. Changes pending on other rows are left alone.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Always returns a new info object. Fields are copied unless BOF or EOF is set, which in
    ''' ADO means the view has no current row. In that case the object keeps its default values.
    ''' </summary>
    Public Function GetInfoData() As GrpUsrCampoPermPrdSrvInfo
        Dim objGrpUsrCampoPermPrdSrvInfo As New GrpUsrCampoPermPrdSrvInfo
        If (Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False) Then
            objGrpUsrCampoPermPrdSrvInfo.CodGrupo_gucp = Me.CodGrupo_gucp
            objGrpUsrCampoPermPrdSrvInfo.Campo_gucp = Me.Campo_gucp
            objGrpUsrCampoPermPrdSrvInfo.Tabela_gucp = Me.Tabela_gucp
            objGrpUsrCampoPermPrdSrvInfo.Empresa_gucp = Me.Empresa_gucp
            objGrpUsrCampoPermPrdSrvInfo.Prod_gucp = Me.Prod_gucp
            objGrpUsrCampoPermPrdSrvInfo.UsrCad_gucp = Me.UsrCad_gucp
            objGrpUsrCampoPermPrdSrvInfo.DataCad_gucp = Me.DataCad_gucp
        End If
        Return objGrpUsrCampoPermPrdSrvInfo
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Factory for each column's ADO parameter. Every read calls CriaADODBAParameter again instead
    ''' of keeping a shared instance. Names carry the '@' prefix that GetInsertCommand and
    ''' AddJoinCondition strip to get the column name. The sizes are the VarChar lengths, with 0 for
    ''' the SmallInt, Int and DateTime columns.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property CodGrupo_gucp() As Parameter
            Get
                ' CodGrupo is limited to 5 characters and UsrCad to 8, while Campo and Tabela
                ' allow 100.
                Return UAUADODBUtil.CriaADODBAParameter("@CodGrupo_gucp", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Campo_gucp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Campo_gucp", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property Tabela_gucp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tabela_gucp", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_gucp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_gucp", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Prod_gucp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_gucp", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_gucp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_gucp", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_gucp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_gucp", SqlDbType.DateTime, 0)
            End Get
        End Property
    End Class
#End Region

#Region "ColumnNames"
    ''' <summary> Propriedades com o nome de cada coluna na tabela de banco de dados. 
    ''' Use-as para prevenir erros de digitação nas strings.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Each value equals the parameter name without '@'. The join tear-off depends on this when
        ''' it looks conditions up by these constants.
        ''' </summary>
        Public Const CodGrupo_gucp As String = "CodGrupo_gucp"
        Public Const Campo_gucp As String = "Campo_gucp"
        Public Const Tabela_gucp As String = "Tabela_gucp"
        Public Const Empresa_gucp As String = "Empresa_gucp"
        Public Const Prod_gucp As String = "Prod_gucp"
        Public Const UsrCad_gucp As String = "UsrCad_gucp"
        Public Const DataCad_gucp As String = "DataCad_gucp"
    End Class

    ''' <summary>
    ''' COM-visible mirror of ColumnNames. Each property returns the matching constant from the
    ''' nested ColumnNames class, giving COM callers instance properties for the names.
    ''' ColumnNamesCOM hands out one cached instance of it.
    ''' </summary>
    <ComClass()> _
    Public Class GrpUsrCampoPermPrdSrvColumnNames
#Region "GrpUsrCampoPermPrdSrvColumnNames"
        Public ReadOnly Property CodGrupo_gucp() As String
            Get
                Return GrpUsrCampoPermPrdSrv.ColumnNames.CodGrupo_gucp
            End Get
        End Property
        Public ReadOnly Property Campo_gucp() As String
            Get
                Return GrpUsrCampoPermPrdSrv.ColumnNames.Campo_gucp
            End Get
        End Property
        Public ReadOnly Property Tabela_gucp() As String
            Get
                Return GrpUsrCampoPermPrdSrv.ColumnNames.Tabela_gucp
            End Get
        End Property
        Public ReadOnly Property Empresa_gucp() As String
            Get
                Return GrpUsrCampoPermPrdSrv.ColumnNames.Empresa_gucp
            End Get
        End Property
        Public ReadOnly Property Prod_gucp() As String
            Get
                Return GrpUsrCampoPermPrdSrv.ColumnNames.Prod_gucp
            End Get
        End Property
        Public ReadOnly Property UsrCad_gucp() As String
            Get
                Return GrpUsrCampoPermPrdSrv.ColumnNames.UsrCad_gucp
            End Get
        End Property
        Public ReadOnly Property DataCad_gucp() As String
            Get
                Return GrpUsrCampoPermPrdSrv.ColumnNames.DataCad_gucp
            End Get
        End Property
#End Region
    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' Holds one Field per column. Every property is a plain get/set over its backing field, with
    ''' no logic of its own.
    ''' </summary>
    Private Class MyFields
        Public Property CodGrupo_gucp() As Field
            Get
                Return Me._CodGrupo_gucp
            End Get
            Set(ByVal Value As Field)
                Me._CodGrupo_gucp = Value
            End Set
        End Property
        Private _CodGrupo_gucp As Field
        Public Property Campo_gucp() As Field
            Get
                Return Me._Campo_gucp
            End Get
            Set(ByVal Value As Field)
                Me._Campo_gucp = Value
            End Set
        End Property
        Private _Campo_gucp As Field
        Public Property Tabela_gucp() As Field
            Get
                Return Me._Tabela_gucp
            End Get
            Set(ByVal Value As Field)
                Me._Tabela_gucp = Value
            End Set
        End Property
        Private _Tabela_gucp As Field
        Public Property Empresa_gucp() As Field
            Get
                Return Me._Empresa_gucp
            End Get
            Set(ByVal Value As Field)
                Me._Empresa_gucp = Value
            End Set
        End Property
        Private _Empresa_gucp As Field
        Public Property Prod_gucp() As Field
            Get
                Return Me._Prod_gucp
            End Get
            Set(ByVal Value As Field)
                Me._Prod_gucp = Value
            End Set
        End Property
        Private _Prod_gucp As Field
        Public Property UsrCad_gucp() As Field
            Get
                Return Me._UsrCad_gucp
            End Get
            Set(ByVal Value As Field)
                Me._UsrCad_gucp = Value
            End Set
        End Property
        Private _UsrCad_gucp As Field
        Public Property DataCad_gucp() As Field
            Get
                Return Me._DataCad_gucp
            End Get
            Set(ByVal Value As Field)
                Me._DataCad_gucp = Value
            End Set
        End Property
        Private _DataCad_gucp As Field
    End Class
#End Region

#Region "WhereClause"
    ''' <summary>
    ''' Per-column WHERE builder. Each column property creates its WhereParameter through TearOff on
    ''' first access and caches it. Repeated reads of, say, Where.Prod_gucp return the same
    ''' parameter and register it on the Query only once.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        ''' <summary>
        ''' TearOff itself is cached, but its properties are not. Every read of TearOff.Prod_gucp
        ''' creates and registers another parameter, so reading it twice adds two conditions on the
        ''' same column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property CodGrupo_gucp() As WhereParameter
            Get
                If _CodGrupo_gucp_W Is Nothing Then
                    _CodGrupo_gucp_W = TearOff.CodGrupo_gucp
                End If
                Return _CodGrupo_gucp_W
            End Get
        End Property
        Public ReadOnly Property Campo_gucp() As WhereParameter
            Get
                If _Campo_gucp_W Is Nothing Then
                    _Campo_gucp_W = TearOff.Campo_gucp
                End If
                Return _Campo_gucp_W
            End Get
        End Property
        Public ReadOnly Property Tabela_gucp() As WhereParameter
            Get
                If _Tabela_gucp_W Is Nothing Then
                    _Tabela_gucp_W = TearOff.Tabela_gucp
                End If
                Return _Tabela_gucp_W
            End Get
        End Property
        Public ReadOnly Property Empresa_gucp() As WhereParameter
            Get
                If _Empresa_gucp_W Is Nothing Then
                    _Empresa_gucp_W = TearOff.Empresa_gucp
                End If
                Return _Empresa_gucp_W
            End Get
        End Property
        Public ReadOnly Property Prod_gucp() As WhereParameter
            Get
                If _Prod_gucp_W Is Nothing Then
                    _Prod_gucp_W = TearOff.Prod_gucp
                End If
                Return _Prod_gucp_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_gucp() As WhereParameter
            Get
                If _UsrCad_gucp_W Is Nothing Then
                    _UsrCad_gucp_W = TearOff.UsrCad_gucp
                End If
                Return _UsrCad_gucp_W
            End Get
        End Property
        Public ReadOnly Property DataCad_gucp() As WhereParameter
            Get
                If _DataCad_gucp_W Is Nothing Then
                    _DataCad_gucp_W = TearOff.DataCad_gucp
                End If
                Return _DataCad_gucp_W
            End Get
        End Property
        ''' <summary>
        ''' Clears the cached parameters and flushes the where parameters from the Query. Both steps
        ''' are needed: flushing alone would leave the cache holding parameters the Query no longer
        ''' has, and the next column read would return one that is not part of the query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _CodGrupo_gucp_W = Nothing
            _Campo_gucp_W = Nothing
            _Tabela_gucp_W = Nothing
            _Empresa_gucp_W = Nothing
            _Prod_gucp_W = Nothing
            _UsrCad_gucp_W = Nothing
            _DataCad_gucp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
        <ComVisible(False)> _
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodGrupo_gucp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodGrupo_gucp, Parameters.CodGrupo_gucp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Campo_gucp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Campo_gucp, Parameters.Campo_gucp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Tabela_gucp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Tabela_gucp, Parameters.Tabela_gucp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Empresa_gucp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_gucp, Parameters.Empresa_gucp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Prod_gucp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Prod_gucp, Parameters.Prod_gucp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property UsrCad_gucp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_gucp, Parameters.UsrCad_gucp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DataCad_gucp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_gucp, Parameters.DataCad_gucp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        Private _CodGrupo_gucp_W As WhereParameter = Nothing
        Private _Campo_gucp_W As WhereParameter = Nothing
        Private _Tabela_gucp_W As WhereParameter = Nothing
        Private _Empresa_gucp_W As WhereParameter = Nothing
        Private _Prod_gucp_W As WhereParameter = Nothing
        Private _UsrCad_gucp_W As WhereParameter = Nothing
        Private _DataCad_gucp_W As WhereParameter = Nothing

        ''' <summary>
        ''' The owning entity. Both the clause and its tear-off reach the Query and QuerySource
        ''' through it.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#Region "AggregateClause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. Each column is cached on first access and
    ''' registered once through AddAggregateParameter. AggregateClauseReset clears the cache and
    ''' flushes the Query's aggregate list together, for the same reason as WhereClauseReset.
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

        Public ReadOnly Property CodGrupo_gucp() As AggregateParameter
            Get
                If _CodGrupo_gucp_W Is Nothing Then
                    _CodGrupo_gucp_W = TearOff.CodGrupo_gucp
                End If
                Return _CodGrupo_gucp_W
            End Get
        End Property
        Public ReadOnly Property Campo_gucp() As AggregateParameter
            Get
                If _Campo_gucp_W Is Nothing Then
                    _Campo_gucp_W = TearOff.Campo_gucp
                End If
                Return _Campo_gucp_W
            End Get
        End Property
        Public ReadOnly Property Tabela_gucp() As AggregateParameter
            Get
                If _Tabela_gucp_W Is Nothing Then
                    _Tabela_gucp_W = TearOff.Tabela_gucp
                End If
                Return _Tabela_gucp_W
            End Get
        End Property
        Public ReadOnly Property Empresa_gucp() As AggregateParameter
            Get
                If _Empresa_gucp_W Is Nothing Then
                    _Empresa_gucp_W = TearOff.Empresa_gucp
                End If
                Return _Empresa_gucp_W
            End Get
        End Property
        Public ReadOnly Property Prod_gucp() As AggregateParameter
            Get
                If _Prod_gucp_W Is Nothing Then
                    _Prod_gucp_W = TearOff.Prod_gucp
                End If
                Return _Prod_gucp_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_gucp() As AggregateParameter
            Get
                If _UsrCad_gucp_W Is Nothing Then
                    _UsrCad_gucp_W = TearOff.UsrCad_gucp
                End If
                Return _UsrCad_gucp_W
            End Get
        End Property
        Public ReadOnly Property DataCad_gucp() As AggregateParameter
            Get
                If _DataCad_gucp_W Is Nothing Then
                    _DataCad_gucp_W = TearOff.DataCad_gucp
                End If
                Return _DataCad_gucp_W
            End Get
        End Property
        Public Sub AggregateClauseReset()
            _CodGrupo_gucp_W = Nothing
            _Campo_gucp_W = Nothing
            _Tabela_gucp_W = Nothing
            _Empresa_gucp_W = Nothing
            _Prod_gucp_W = Nothing
            _UsrCad_gucp_W = Nothing
            _DataCad_gucp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodGrupo_gucp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodGrupo_gucp, Parameters.CodGrupo_gucp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Campo_gucp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Campo_gucp, Parameters.Campo_gucp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Tabela_gucp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Tabela_gucp, Parameters.Tabela_gucp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Empresa_gucp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_gucp, Parameters.Empresa_gucp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Prod_gucp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Prod_gucp, Parameters.Prod_gucp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property UsrCad_gucp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_gucp, Parameters.UsrCad_gucp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property DataCad_gucp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_gucp, Parameters.DataCad_gucp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        Private _CodGrupo_gucp_W As AggregateParameter = Nothing
        Private _Campo_gucp_W As AggregateParameter = Nothing
        Private _Tabela_gucp_W As AggregateParameter = Nothing
        Private _Empresa_gucp_W As AggregateParameter = Nothing
        Private _Prod_gucp_W As AggregateParameter = Nothing
        Private _UsrCad_gucp_W As AggregateParameter = Nothing
        Private _DataCad_gucp_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "JoinClause"
    <ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' TearOff works on the JoinParameter itself, not on this wrapper. Conditions it creates
        ''' therefore live in the JoinParameter and outlast the wrapper.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears the JoinParameter's conditions and the local cache together. Clearing only the
        ''' dictionary would leave the cached properties returning conditions that are no longer
        ''' part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _CodGrupo_gucp_J = Nothing
            _Campo_gucp_J = Nothing
            _Tabela_gucp_J = Nothing
            _Empresa_gucp_J = Nothing
            _Prod_gucp_J = Nothing
            _UsrCad_gucp_J = Nothing
            _DataCad_gucp_J = Nothing
        End Sub


        ''' <summary>
        ''' Adds a condition on any column, keyed by its column text. Without FromJoinClause the key
        ''' is the bare column name; with one, it is qualified by that clause's JoinedAlias. For
        ''' alias "g" and Parameters.Prod_gucp the key is [g].[Prod_gucp]. An existing key returns
        ''' the stored condition and ignores the Operand given, while a new key stores a new
        ''' condition with that Operand.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
          Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim ColumnName As String
            Dim jc As JoinCondition
            If FromJoinClause Is Nothing Then
                ' The bare name equals the ColumnNames constant. A condition added here with no
                ' FromJoinClause is therefore the same dictionary entry that the matching TearOff
                ' property finds.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"

            End If
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                jc = _joinparameter.JoinConditions(ColumnName)
            Else
                jc = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc

        End Function

        ''' <summary>
        ''' Cached per wrapper instance. The underlying condition comes from TearOff, which reuses
        ''' any entry already in the JoinParameter.
        ''' </summary>
        Public ReadOnly Property CodGrupo_gucp() As JoinCondition
            Get
                If _CodGrupo_gucp_J Is Nothing Then
                    _CodGrupo_gucp_J = TearOff.CodGrupo_gucp
                End If
                Return _CodGrupo_gucp_J
            End Get
        End Property
        Public ReadOnly Property Campo_gucp() As JoinCondition
            Get
                If _Campo_gucp_J Is Nothing Then
                    _Campo_gucp_J = TearOff.Campo_gucp
                End If
                Return _Campo_gucp_J
            End Get
        End Property
        Public ReadOnly Property Tabela_gucp() As JoinCondition
            Get
                If _Tabela_gucp_J Is Nothing Then
                    _Tabela_gucp_J = TearOff.Tabela_gucp
                End If
                Return _Tabela_gucp_J
            End Get
        End Property
        Public ReadOnly Property Empresa_gucp() As JoinCondition
            Get
                If _Empresa_gucp_J Is Nothing Then
                    _Empresa_gucp_J = TearOff.Empresa_gucp
                End If
                Return _Empresa_gucp_J
            End Get
        End Property
        Public ReadOnly Property Prod_gucp() As JoinCondition
            Get
                If _Prod_gucp_J Is Nothing Then
                    _Prod_gucp_J = TearOff.Prod_gucp
                End If
                Return _Prod_gucp_J
            End Get
        End Property
        Public ReadOnly Property UsrCad_gucp() As JoinCondition
            Get
                If _UsrCad_gucp_J Is Nothing Then
                    _UsrCad_gucp_J = TearOff.UsrCad_gucp
                End If
                Return _UsrCad_gucp_J
            End Get
        End Property
        Public ReadOnly Property DataCad_gucp() As JoinCondition
            Get
                If _DataCad_gucp_J Is Nothing Then
                    _DataCad_gucp_J = TearOff.DataCad_gucp
                End If
                Return _DataCad_gucp_J
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodGrupo_gucp() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodGrupo_gucp) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.CodGrupo_gucp)
                    Else
                        ' This path passes the table name as the last argument, whereas
                        ' AddJoinCondition passes Nothing there.
                        joinCond = New JoinCondition(ColumnNames.CodGrupo_gucp, Parameters.CodGrupo_gucp, "", WhereParameter.Operand.Equal, False, Nothing, "GrpUsrCampoPermPrdSrv")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Campo_gucp() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Campo_gucp) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.Campo_gucp)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Campo_gucp, Parameters.Campo_gucp, "", WhereParameter.Operand.Equal, False, Nothing, "GrpUsrCampoPermPrdSrv")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Tabela_gucp() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tabela_gucp) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.Tabela_gucp)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Tabela_gucp, Parameters.Tabela_gucp, "", WhereParameter.Operand.Equal, False, Nothing, "GrpUsrCampoPermPrdSrv")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Empresa_gucp() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_gucp) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.Empresa_gucp)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Empresa_gucp, Parameters.Empresa_gucp, "", WhereParameter.Operand.Equal, False, Nothing, "GrpUsrCampoPermPrdSrv")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Prod_gucp() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_gucp) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.Prod_gucp)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Prod_gucp, Parameters.Prod_gucp, "", WhereParameter.Operand.Equal, False, Nothing, "GrpUsrCampoPermPrdSrv")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property UsrCad_gucp() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_gucp) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.UsrCad_gucp)
                    Else
                        joinCond = New JoinCondition(ColumnNames.UsrCad_gucp, Parameters.UsrCad_gucp, "", WhereParameter.Operand.Equal, False, Nothing, "GrpUsrCampoPermPrdSrv")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property DataCad_gucp() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_gucp) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.DataCad_gucp)
                    Else
                        joinCond = New JoinCondition(ColumnNames.DataCad_gucp, Parameters.DataCad_gucp, "", WhereParameter.Operand.Equal, False, Nothing, "GrpUsrCampoPermPrdSrv")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
        Private _CodGrupo_gucp_J As JoinCondition = Nothing
        Private _Campo_gucp_J As JoinCondition = Nothing
        Private _Tabela_gucp_J As JoinCondition = Nothing
        Private _Empresa_gucp_J As JoinCondition = Nothing
        Private _Prod_gucp_J As JoinCondition = Nothing
        Private _UsrCad_gucp_J As JoinCondition = Nothing
        Private _DataCad_gucp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every access, so its cached condition fields
                    ' start empty each time. The conditions themselves persist in the underlying
                    ' JoinParameter, and TearOff finds them again.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

End Class
