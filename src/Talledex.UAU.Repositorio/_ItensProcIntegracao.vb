' Maps the ItensProcIntegracao table onto an ADO recordset entity and adds typed column access,
' row navigation and SQL command building on top of SqlClientEntity. Reads go through LoadAll or
' LoadByPrimaryKey into the base recordset. The typed and string properties then read and write
' the current row through cached Field slots. Writes come from Info objects through AddNew,
' Insert, Alter and Delete, each of which runs the null checks before reaching the base class. The
' base class asks the Get*Command overrides for INSERT, UPDATE and DELETE text built from the
' shared Parameters factory. The nested Where, Aggregate and Join builders register their
' conditions on the entity's Query object, which the base query machinery then reads.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract layer holding all column-specific code for the table; the concrete ItensProcIntegracao
''' type, which Delete instantiates, derives from it.
''' </summary>
Public MustInherit Class _ItensProcIntegracao
    Inherits SqlClientEntity

    ''' <summary>
    ''' One cached Field slot per column, handed to GetField by every typed property getter and
    ''' setter; each slot starts as Nothing.
    ''' </summary>
    Private fields As New MyFields()

    Public Sub New()
        ' Every statement built here and every Where or Aggregate registration uses QuerySource as
        ' the table name, so it must be set before any load or command is built.
        Me.QuerySource = "ItensProcIntegracao"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class; the Info overload further down decides between
    ''' adding a row and reusing an existing one.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub


    ''' <summary>
    ''' Loads every row of the table into the recordset. It passes no parameter list because the
    ''' statement has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing

        ' Unlike the other statements in this class, this one does not wrap the table name in
        ' brackets.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
    End Function


    ''' <summary>
    ''' Loads the single row matching the four key columns and returns the base LoadFromSql result.
    ''' The values go in through a parameter list rather than being concatenated into the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(CodInsProc_item As String, Empresa_item As Int16, NumProc_item As Int32, ObraProc_item As String) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

        ' The parameters are added in the order Empresa, NumProc, ObraProc, CodInsProc, which
        ' differs from the alphabetical order that GetPrimaryKeyFields returns.
        listaParametros.Add(Parameters.Empresa_item, Empresa_item)
        listaParametros.Add(Parameters.NumProc_item, NumProc_item)
        listaParametros.Add(Parameters.ObraProc_item, ObraProc_item)
        listaParametros.Add(Parameters.CodInsProc_item, CodInsProc_item)

        ' The SQL starts with declaration text built from the parameter list, so the key values
        ' are declared before the SELECT that refers to them.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

        ' wherePrimaryKey is still empty here, so the text ends in "WHERE ". The key predicate
        ' from the base class is appended only in the LoadFromSql call two lines down.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey
        Return MyBase.LoadFromSql(sql + wherePrimaryKey, listaParametros, CommandTypeEnum.adCmdText)
    End Function


    Private _ColumnNamesCOM As ItensProcIntegracaoColumnNames
    ''' <summary>
    ''' Creates the COM-facing column-name wrapper on first call and returns the same instance on
    ''' every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensProcIntegracaoColumnNames
        If _ColumnNamesCOM Is Nothing Then
            _ColumnNamesCOM = New ItensProcIntegracaoColumnNames()
        End If

        Return _ColumnNamesCOM
    End Function


    ''' <summary>
    ''' Each typed property reads or writes the matching column of the current recordset row,
    ''' passing the cached Field slot and the column name to GetField. There must be a current row
    ''' when these are used.
    ''' </summary>
    Public Overridable Property Empresa_item As Int16
        Get
            Return MyBase.GetShort(Me.GetField(fields.Empresa_item, "Empresa_item"))
        End Get
        Set(ByVal Value As Int16)
            ' The setter writes only to the in-memory row. Nothing reaches the database until the
            ' base class runs the insert or update command.
            MyBase.SetShort(Me.GetField(fields.Empresa_item, "Empresa_item"), Value)
        End Set
    End Property

    Public Overridable Property NumProc_item As Int32
        Get
            Return MyBase.GetInteger(Me.GetField(fields.NumProc_item, "NumProc_item"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(Me.GetField(fields.NumProc_item, "NumProc_item"), Value)
        End Set
    End Property

    Public Overridable Property ObraProc_item As String
        Get
            Return MyBase.GetString(Me.GetField(fields.ObraProc_item, "ObraProc_item"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.ObraProc_item, "ObraProc_item"), Value)
        End Set
    End Property

    Public Overridable Property CodInsProc_item As String
        Get
            Return MyBase.GetString(Me.GetField(fields.CodInsProc_item, "CodInsProc_item"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.CodInsProc_item, "CodInsProc_item"), Value)
        End Set
    End Property

    ''' <summary>
    ''' QtdeProc_item, ValUnitProc_item and SubTotal_item are all read and written as Double. No
    ''' arithmetic links SubTotal_item to the other two anywhere in this class.
    ''' </summary>
    Public Overridable Property QtdeProc_item As Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.QtdeProc_item, "QtdeProc_item"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.GetField(fields.QtdeProc_item, "QtdeProc_item"), Value)
        End Set
    End Property

    Public Overridable Property ValUnitProc_item As Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValUnitProc_item, "ValUnitProc_item"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.GetField(fields.ValUnitProc_item, "ValUnitProc_item"), Value)
        End Set
    End Property

    Public Overridable Property SubTotal_item As Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.SubTotal_item, "SubTotal_item"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.GetField(fields.SubTotal_item, "SubTotal_item"), Value)
        End Set
    End Property

    Public Overridable Property CategMovFin_item As String
        Get
            Return MyBase.GetString(Me.GetField(fields.CategMovFin_item, "CategMovFin_item"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.CategMovFin_item, "CategMovFin_item"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties show each column as text. A database null reads back as an empty string,
    ''' and the else branches format the stored value through the base GetXAsString helpers.
    ''' </summary>
    Public Overridable Property s_Empresa_item As String
        Get
            If MyBase.IsColumnNull("Empresa_item") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_item, "Empresa_item"))
            End If
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to an empty string, so assigning either
            ' Nothing or "" stores a null in the column instead of a converted value.
            If String.Empty = value Then
                MyBase.SetColumnNull("Empresa_item")
            Else
                ' Any other text is converted by the base SetShortAsString and then stored through
                ' the typed property. Text that fails to convert therefore fails inside that
                ' helper before the row changes.
                Me.Empresa_item = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_item As String
        Get
            If MyBase.IsColumnNull("NumProc_item") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.NumProc_item, "NumProc_item"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumProc_item")
            Else
                Me.NumProc_item = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The string columns go through the same null-or-convert path as the numeric ones, so an empty
    ''' string can never be stored in them through the s_ properties; it always becomes null.
    ''' </summary>
    Public Overridable Property s_ObraProc_item As String
        Get
            If MyBase.IsColumnNull("ObraProc_item") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.ObraProc_item, "ObraProc_item"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ObraProc_item")
            Else
                Me.ObraProc_item = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodInsProc_item As String
        Get
            If MyBase.IsColumnNull("CodInsProc_item") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.CodInsProc_item, "CodInsProc_item"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodInsProc_item")
            Else
                Me.CodInsProc_item = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeProc_item As String
        Get
            If MyBase.IsColumnNull("QtdeProc_item") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.QtdeProc_item, "QtdeProc_item"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("QtdeProc_item")
            Else
                Me.QtdeProc_item = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValUnitProc_item As String
        Get
            If MyBase.IsColumnNull("ValUnitProc_item") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValUnitProc_item, "ValUnitProc_item"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValUnitProc_item")
            Else
                Me.ValUnitProc_item = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_SubTotal_item As String
        Get
            If MyBase.IsColumnNull("SubTotal_item") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.SubTotal_item, "SubTotal_item"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("SubTotal_item")
            Else
                Me.SubTotal_item = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CategMovFin_item As String
        Get
            If MyBase.IsColumnNull("CategMovFin_item") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.CategMovFin_item, "CategMovFin_item"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CategMovFin_item")
            Else
                Me.CategMovFin_item = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' One WhereClause per entity, created on first access. All conditions built through it
    ''' register on this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' One AggregateClause per entity, created on first access in the same way as Where.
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
    ''' Builds a positional INSERT covering every column that CreateParameters appends, placing one
    ''' "?" per parameter in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim campos As StringBuilder = New StringBuilder()
        Dim valores As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        ' Column names come from the parameter names with the "@" removed. For example,
        ' @Empresa_item contributes "[Empresa_item]," to the column list and "?," to the value
        ' list.
        For Each itemParameters As UAUADODB.Parameter In cmd.Parameters
            campos.Append("[")
            campos.Append(itemParameters.Name.Replace("@", ""))
            campos.Append("],")
            valores.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. With the eight
        ' parameters this gives "[Empresa_item],...,[CategMovFin_item]" and "?,?,?,?,?,?,?,?". At
        ' least one parameter is needed, since a zero length would make the length argument
        ' negative.
        cmd.CommandText = String.Format("INSERT INTO [{0}" & "] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' The UPDATE carries all eight parameters in CreateParameters order, and the base GetSQLUpdate
    ''' turns that collection into the statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' The DELETE carries only the four key parameters, enough to identify one row.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSql As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' These are appended in the same order as in CreateParameters, so the key values bind the
        ' same way in the DELETE as in the INSERT and UPDATE.
        cmd.Parameters.Append(Parameters.Empresa_item)
        cmd.Parameters.Append(Parameters.NumProc_item)
        cmd.Parameters.Append(Parameters.ObraProc_item)
        cmd.Parameters.Append(Parameters.CodInsProc_item)

        ' Parameter declaration text goes first, and the DELETE with the base primary-key
        ' predicate is appended after it. The statement therefore sees the declared values.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the parameter order used by both INSERT and UPDATE: the four key columns first, then
    ''' the four data columns. GetInsertCommand derives its column list from this order, so any
    ''' reordering here moves both lists together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_item)
        cmd.Parameters.Append(Parameters.NumProc_item)
        cmd.Parameters.Append(Parameters.ObraProc_item)
        cmd.Parameters.Append(Parameters.CodInsProc_item)
        cmd.Parameters.Append(Parameters.QtdeProc_item)
        cmd.Parameters.Append(Parameters.ValUnitProc_item)
        cmd.Parameters.Append(Parameters.SubTotal_item)
        cmd.Parameters.Append(Parameters.CategMovFin_item)
    End Sub

    ''' <summary>
    ''' Names the four columns that form the primary key, in alphabetical order. The base class uses
    ''' them to build the key predicate and to find rows by key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodInsProc_item", "Empresa_item", "NumProc_item", "ObraProc_item"}
    End Function

    ''' <summary>
    ''' Moves the recordset cursor to the zero-based row Index by rewinding and then stepping
    ''' forward. Each call costs Index moves regardless of where the cursor was.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim count As Int32

        ' If Index is past the last row, the loop steps RowCount - 1 times from the first
        ' row. That leaves the cursor on the last row instead of raising.
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            For count = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Exit Sub
        End If

        ' Zero and negative indexes both land on the first row.
        If (Index <= 0) Then
            MyBase.Rewind()
            Exit Sub
        End If

        MyBase.Rewind()

        ' Index - 1 as the upper bound gives exactly Index moves. For Index 3 the cursor goes row
        ' 0 → 1 → 2 → 3, the fourth row.
        For count = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Creates the join list on first access and hands it once to the Query through SetJoins, so
    ''' later additions to the list are seen by the query without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' The single validation entry used by AddNew, Insert and Alter. Any exception from the null
    ''' checks is rethrown unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensProcIntegracaoInfo As ItensProcIntegracaoInfo)
        Try
            ValidaDadosNotNull(objItensProcIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Private Sub ValidaDELETE(ByVal CodInsProc_item As String, ByVal Empresa_item As Int16, ByVal NumProc_item As Int32, ByVal ObraProc_item As String)
    End Sub

    ''' <summary>
    ''' Collects the names of the two string key columns that are Nothing into one message, so a
    ''' single exception reports every missing field at once.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensProcIntegracaoInfo As ItensProcIntegracaoInfo)
        Dim msg As String = ""
        Try

            ' Only a Nothing value is rejected; an empty string passes this check.
            If objItensProcIntegracaoInfo.ObraProc_item Is Nothing Then
                msg = msg & "ObraProc_item,"
            End If

            If objItensProcIntegracaoInfo.CodInsProc_item Is Nothing Then
                msg = msg & "CodInsProc_item,"
            End If

            ' The message keeps its trailing comma. For example, with both fields missing the
            ' exception receives "ObraProc_item,CodInsProc_item," as its second argument.
            If Not msg = "" Then
                Throw New ExceptionValoresInvalidos("", msg)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies an Info object into the recordset. When a loaded row with the same key already exists
    ''' it is overwritten; otherwise a new row is added. The change stays in memory until the base
    ''' class saves it.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensProcIntegracaoInfo As ItensProcIntegracaoInfo)
        Try

            ValidaDados(objItensProcIntegracaoInfo)

            ' With an empty recordset there is nothing to search, so a new row is added without
            ' calling FindByPrimaryKey.
            If Not Me.RowCount = 0 Then

                Me.FindByPrimaryKey(objItensProcIntegracaoInfo)
                ' EOF after the search means no row matched the key, so a new row is added. When a
                ' row does match, the cursor stays on it and the assignments below replace its
                ' values.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else

                MyBase.AddNew()
            End If

            ' The key and numeric columns are copied unconditionally; only CategMovFin_item has
            ' its null state carried across separately.
            Me.Empresa_item = objItensProcIntegracaoInfo.Empresa_item
            Me.NumProc_item = objItensProcIntegracaoInfo.NumProc_item
            Me.ObraProc_item = objItensProcIntegracaoInfo.ObraProc_item
            Me.CodInsProc_item = objItensProcIntegracaoInfo.CodInsProc_item
            Me.QtdeProc_item = objItensProcIntegracaoInfo.QtdeProc_item
            Me.ValUnitProc_item = objItensProcIntegracaoInfo.ValUnitProc_item
            Me.SubTotal_item = objItensProcIntegracaoInfo.SubTotal_item
            ' A null CategMovFin_item in the Info becomes a null column here instead of being
            ' copied through the typed setter.
            If objItensProcIntegracaoInfo.IsColumnNull(objItensProcIntegracaoInfo.ColumnNames().CategMovFin_item) Then

                Me.SetColumnNull(objItensProcIntegracaoInfo.ColumnNames().CategMovFin_item)
            Else

                Me.CategMovFin_item = objItensProcIntegracaoInfo.CategMovFin_item
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the Info object and then leaves the insert itself to the base class.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objItensProcIntegracaoInfo As ItensProcIntegracaoInfo)
        Try
            ValidaDados(objItensProcIntegracaoInfo)

            MyBase.Insert(objItensProcIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the Info object and then leaves the update itself to the base class.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objItensProcIntegracaoInfo As ItensProcIntegracaoInfo)
        Try

            ValidaDados(objItensProcIntegracaoInfo)

            MyBase.Alter(objItensProcIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload that packs the four key values into a new Info object and passes it to
    ''' the Info overload of Delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodInsProc_item As String, ByVal Empresa_item As Int16, ByVal NumProc_item As Int32, ByVal ObraProc_item As String)
        Try
            ValidaDELETE(CodInsProc_item, Empresa_item, NumProc_item, ObraProc_item)

            ' Only the key fields are set on this object, which is all the Info overload reads.
            Dim objItensProcIntegracaoInfo As New ItensProcIntegracaoInfo
            objItensProcIntegracaoInfo.Empresa_item = Empresa_item
            objItensProcIntegracaoInfo.NumProc_item = NumProc_item
            objItensProcIntegracaoInfo.ObraProc_item = ObraProc_item
            objItensProcIntegracaoInfo.CodInsProc_item = CodInsProc_item


            Delete(objItensProcIntegracaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row through the base class and then removes the same row from the loaded
    ''' recordset. This keeps the in-memory rows in step with the delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objItensProcIntegracaoInfo As ItensProcIntegracaoInfo)
        Dim objItensProcIntegracao As New ItensProcIntegracao

        Try
            ValidaDELETE(objItensProcIntegracaoInfo.CodInsProc_item, objItensProcIntegracaoInfo.Empresa_item, objItensProcIntegracaoInfo.NumProc_item, objItensProcIntegracaoInfo.ObraProc_item)

            ' The base delete runs first. If it throws, the catch below rethrows and the loaded
            ' rows are left untouched.
            MyBase.Delete(objItensProcIntegracaoInfo)

            ' With nothing loaded there is no local copy to remove, so the cursor work is skipped.
            If Not Me.RowCount = 0 Then
                ' Saves the cursor position and filter before FindByPrimaryKey moves the cursor,
                ' so the caller's position survives the delete.
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh Info holding only the four key values is the search argument for
                ' FindByPrimaryKey.
                Dim m_objItensProcIntegracao As New ItensProcIntegracaoInfo

                m_objItensProcIntegracao.Empresa_item = objItensProcIntegracaoInfo.Empresa_item
                m_objItensProcIntegracao.NumProc_item = objItensProcIntegracaoInfo.NumProc_item
                m_objItensProcIntegracao.ObraProc_item = objItensProcIntegracaoInfo.ObraProc_item
                m_objItensProcIntegracao.CodInsProc_item = objItensProcIntegracaoInfo.CodInsProc_item


                Me.FindByPrimaryKey(m_objItensProcIntegracao)

                ' When the row is not in the loaded set, nothing is removed locally and only the
                ' saved position is restored.
                If Not Me.DefaultView.EOF Then
                    ' AcceptChanges straight after the view delete marks the removal as done, so a
                    ' later save through the base class does not try to delete the same row again.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Restores the cursor position and filter saved above. It runs only on the path
                ' that saved them, keeping each save paired with one restore.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info object. If the view is at BOF or EOF, so that
    ''' there is no current row, the object comes back with no fields set.
    ''' </summary>
    Public Function GetInfoData() As ItensProcIntegracaoInfo
        Dim objItensProcIntegracaoInfo As New ItensProcIntegracaoInfo

        ' The fields are copied only when the view is at neither BOF nor EOF.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then

            objItensProcIntegracaoInfo.Empresa_item = Me.Empresa_item
            objItensProcIntegracaoInfo.NumProc_item = Me.NumProc_item
            objItensProcIntegracaoInfo.ObraProc_item = Me.ObraProc_item
            objItensProcIntegracaoInfo.CodInsProc_item = Me.CodInsProc_item
            objItensProcIntegracaoInfo.QtdeProc_item = Me.QtdeProc_item
            objItensProcIntegracaoInfo.ValUnitProc_item = Me.ValUnitProc_item
            objItensProcIntegracaoInfo.SubTotal_item = Me.SubTotal_item
            ' A null CategMovFin_item is skipped, leaving the Info object's own default for that
            ' field, while the other seven columns are copied as read.
            If Not Me.IsColumnNull("CategMovFin_item") Then

                objItensProcIntegracaoInfo.CategMovFin_item = Me.CategMovFin_item
            End If

        End If

        Return objItensProcIntegracaoInfo
    End Function

    ''' <summary>
    ''' Factory for the ADO parameters of each column, giving the name, type and size used by the
    ''' commands and by the Where, Aggregate and Join builders. Each getter calls the factory again
    ''' on every access instead of keeping a stored instance.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_item As UAUADODB.Parameter
            Get
                ' The "@" prefix is part of the name. GetInsertCommand and AddJoinCondition strip
                ' it to get the bare column name, so it must stay the first character.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_item", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_item As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_item", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraProc_item As UAUADODB.Parameter
            Get
                ' The sizes passed for the VarChar columns are 5 for ObraProc_item and
                ' CategMovFin_item, and 10 for CodInsProc_item.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_item", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodInsProc_item As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodInsProc_item", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeProc_item As UAUADODB.Parameter
            Get
                ' The three Double columns use an overload that takes DataTypeEnum and the extra
                ' arguments 18 and 6, instead of a SqlDbType and a single size.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeProc_item", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValUnitProc_item As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValUnitProc_item", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property SubTotal_item As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SubTotal_item", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CategMovFin_item As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_item", SqlDbType.VarChar, 5)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Exposes the column-name constants as instance properties through a COM class, since the
    ''' ColumnNames class itself is marked not visible to COM. Each property returns the matching
    ''' constant.
    ''' </summary>
    <Global.Microsoft.VisualBasic.ComClass()> _
    Public Class ItensProcIntegracaoColumnNames

        Public ReadOnly Property Empresa_item As String
            Get
                Return ColumnNames.Empresa_item
            End Get
        End Property

        Public ReadOnly Property NumProc_item As String
            Get
                Return ColumnNames.NumProc_item
            End Get
        End Property

        Public ReadOnly Property ObraProc_item As String
            Get
                Return ColumnNames.ObraProc_item
            End Get
        End Property

        Public ReadOnly Property CodInsProc_item As String
            Get
                Return ColumnNames.CodInsProc_item
            End Get
        End Property

        Public ReadOnly Property QtdeProc_item As String
            Get
                Return ColumnNames.QtdeProc_item
            End Get
        End Property

        Public ReadOnly Property ValUnitProc_item As String
            Get
                Return ColumnNames.ValUnitProc_item
            End Get
        End Property

        Public ReadOnly Property SubTotal_item As String
            Get
                Return ColumnNames.SubTotal_item
            End Get
        End Property

        Public ReadOnly Property CategMovFin_item As String
            Get
                Return ColumnNames.CategMovFin_item
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column-name constants matching the names used in GetField, IsColumnNull and the parameter
    ''' factory. Renaming a column means changing them all together.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Empresa_item As String = "Empresa_item"

        Public Const NumProc_item As String = "NumProc_item"

        Public Const ObraProc_item As String = "ObraProc_item"

        Public Const CodInsProc_item As String = "CodInsProc_item"

        Public Const QtdeProc_item As String = "QtdeProc_item"

        Public Const ValUnitProc_item As String = "ValUnitProc_item"

        Public Const SubTotal_item As String = "SubTotal_item"

        Public Const CategMovFin_item As String = "CategMovFin_item"

    End Class

    ''' <summary>
    ''' Plain holders for the eight Field references used by the typed properties, one per column.
    ''' Every holder starts as Nothing.
    ''' </summary>
    Private Class MyFields

        Private _Empresa_item As UAUADODB.Field
        Private _NumProc_item As UAUADODB.Field
        Private _ObraProc_item As UAUADODB.Field
        Private _CodInsProc_item As UAUADODB.Field
        Private _QtdeProc_item As UAUADODB.Field
        Private _ValUnitProc_item As UAUADODB.Field
        Private _SubTotal_item As UAUADODB.Field
        Private _CategMovFin_item As UAUADODB.Field

        Public Property Empresa_item As UAUADODB.Field
            Get
                Return _Empresa_item
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Empresa_item = value
            End Set
        End Property

        Public Property NumProc_item As UAUADODB.Field
            Get
                Return _NumProc_item
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumProc_item = value
            End Set
        End Property

        Public Property ObraProc_item As UAUADODB.Field
            Get
                Return _ObraProc_item
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ObraProc_item = value
            End Set
        End Property

        Public Property CodInsProc_item As UAUADODB.Field
            Get
                Return _CodInsProc_item
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodInsProc_item = value
            End Set
        End Property

        Public Property QtdeProc_item As UAUADODB.Field
            Get
                Return _QtdeProc_item
            End Get
            Set(ByVal value As UAUADODB.Field)
                _QtdeProc_item = value
            End Set
        End Property

        Public Property ValUnitProc_item As UAUADODB.Field
            Get
                Return _ValUnitProc_item
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValUnitProc_item = value
            End Set
        End Property

        Public Property SubTotal_item As UAUADODB.Field
            Get
                Return _SubTotal_item
            End Get
            Set(ByVal value As UAUADODB.Field)
                _SubTotal_item = value
            End Set
        End Property

        Public Property CategMovFin_item As UAUADODB.Field
            Get
                Return _CategMovFin_item
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CategMovFin_item = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Builds filters for a query on this entity. Each column property creates one equality
    ''' WhereParameter on first access and registers it on the entity's Query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Private _Empresa_item_W As WhereParameter = Nothing
        Private _NumProc_item_W As WhereParameter = Nothing
        Private _ObraProc_item_W As WhereParameter = Nothing
        Private _CodInsProc_item_W As WhereParameter = Nothing
        Private _QtdeProc_item_W As WhereParameter = Nothing
        Private _ValUnitProc_item_W As WhereParameter = Nothing
        Private _SubTotal_item_W As WhereParameter = Nothing
        Private _CategMovFin_item_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The property caches the parameter it gets from TearOff. Repeated access returns the same
        ''' registered condition instead of adding another one.
        ''' </summary>
        Public ReadOnly Property Empresa_item() As WhereParameter
            Get
                If _Empresa_item_W Is Nothing Then
                    _Empresa_item_W = TearOff.Empresa_item
                End If
                Return _Empresa_item_W
            End Get
        End Property

        Public ReadOnly Property NumProc_item() As WhereParameter
            Get
                If _NumProc_item_W Is Nothing Then
                    _NumProc_item_W = TearOff.NumProc_item
                End If
                Return _NumProc_item_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_item() As WhereParameter
            Get
                If _ObraProc_item_W Is Nothing Then
                    _ObraProc_item_W = TearOff.ObraProc_item
                End If
                Return _ObraProc_item_W
            End Get
        End Property

        Public ReadOnly Property CodInsProc_item() As WhereParameter
            Get
                If _CodInsProc_item_W Is Nothing Then
                    _CodInsProc_item_W = TearOff.CodInsProc_item
                End If
                Return _CodInsProc_item_W
            End Get
        End Property

        Public ReadOnly Property QtdeProc_item() As WhereParameter
            Get
                If _QtdeProc_item_W Is Nothing Then
                    _QtdeProc_item_W = TearOff.QtdeProc_item
                End If
                Return _QtdeProc_item_W
            End Get
        End Property

        Public ReadOnly Property ValUnitProc_item() As WhereParameter
            Get
                If _ValUnitProc_item_W Is Nothing Then
                    _ValUnitProc_item_W = TearOff.ValUnitProc_item
                End If
                Return _ValUnitProc_item_W
            End Get
        End Property

        Public ReadOnly Property SubTotal_item() As WhereParameter
            Get
                If _SubTotal_item_W Is Nothing Then
                    _SubTotal_item_W = TearOff.SubTotal_item
                End If
                Return _SubTotal_item_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_item() As WhereParameter
            Get
                If _CategMovFin_item_W Is Nothing Then
                    _CategMovFin_item_W = TearOff.CategMovFin_item
                End If
                Return _CategMovFin_item_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's where list in one step. After a
        ''' reset, the next column access registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Empresa_item_W = Nothing
            _NumProc_item_W = Nothing
            _ObraProc_item_W = Nothing
            _CodInsProc_item_W = Nothing
            _QtdeProc_item_W = Nothing
            _ValUnitProc_item_W = Nothing
            _SubTotal_item_W = Nothing
            _CategMovFin_item_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Each TearOff property registers a new condition on every access. Going through TearOff
        ''' directly lets a caller put two conditions on the same column, while the cached
        ''' WhereClause properties allow only one.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Private _clause As WhereClause

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_item() As WhereParameter
                Get
                    ' The operand starts as Equal; the WhereParameter is returned so the caller
                    ' can set its value or change it further.
                    Dim wp As WhereParameter = New WhereParameter("Empresa_item", Parameters.Empresa_item, WhereParameter.Operand.Equal)
                    ' Registers the condition under the entity's QuerySource, so the table name
                    ' must already be set, as the constructor does.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property NumProc_item() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("NumProc_item", Parameters.NumProc_item, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property ObraProc_item() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("ObraProc_item", Parameters.ObraProc_item, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property CodInsProc_item() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("CodInsProc_item", Parameters.CodInsProc_item, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property QtdeProc_item() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("QtdeProc_item", Parameters.QtdeProc_item, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property ValUnitProc_item() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("ValUnitProc_item", Parameters.ValUnitProc_item, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property SubTotal_item() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("SubTotal_item", Parameters.SubTotal_item, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property CategMovFin_item() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("CategMovFin_item", Parameters.CategMovFin_item, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

        End Class

    End Class

    ''' <summary>
    ''' Builds aggregate column selections for a query on this entity. It uses the same
    ''' cache-then-register pattern as WhereClause, but without a table name or operand.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Private _Empresa_item_W As AggregateParameter = Nothing
        Private _NumProc_item_W As AggregateParameter = Nothing
        Private _ObraProc_item_W As AggregateParameter = Nothing
        Private _CodInsProc_item_W As AggregateParameter = Nothing
        Private _QtdeProc_item_W As AggregateParameter = Nothing
        Private _ValUnitProc_item_W As AggregateParameter = Nothing
        Private _SubTotal_item_W As AggregateParameter = Nothing
        Private _CategMovFin_item_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Empresa_item() As AggregateParameter
            Get
                If _Empresa_item_W Is Nothing Then
                    _Empresa_item_W = TearOff.Empresa_item
                End If
                Return _Empresa_item_W
            End Get
        End Property

        Public ReadOnly Property NumProc_item() As AggregateParameter
            Get
                If _NumProc_item_W Is Nothing Then
                    _NumProc_item_W = TearOff.NumProc_item
                End If
                Return _NumProc_item_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_item() As AggregateParameter
            Get
                If _ObraProc_item_W Is Nothing Then
                    _ObraProc_item_W = TearOff.ObraProc_item
                End If
                Return _ObraProc_item_W
            End Get
        End Property

        Public ReadOnly Property CodInsProc_item() As AggregateParameter
            Get
                If _CodInsProc_item_W Is Nothing Then
                    _CodInsProc_item_W = TearOff.CodInsProc_item
                End If
                Return _CodInsProc_item_W
            End Get
        End Property

        Public ReadOnly Property QtdeProc_item() As AggregateParameter
            Get
                If _QtdeProc_item_W Is Nothing Then
                    _QtdeProc_item_W = TearOff.QtdeProc_item
                End If
                Return _QtdeProc_item_W
            End Get
        End Property

        Public ReadOnly Property ValUnitProc_item() As AggregateParameter
            Get
                If _ValUnitProc_item_W Is Nothing Then
                    _ValUnitProc_item_W = TearOff.ValUnitProc_item
                End If
                Return _ValUnitProc_item_W
            End Get
        End Property

        Public ReadOnly Property SubTotal_item() As AggregateParameter
            Get
                If _SubTotal_item_W Is Nothing Then
                    _SubTotal_item_W = TearOff.SubTotal_item
                End If
                Return _SubTotal_item_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_item() As AggregateParameter
            Get
                If _CategMovFin_item_W Is Nothing Then
                    _CategMovFin_item_W = TearOff.CategMovFin_item
                End If
                Return _CategMovFin_item_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the Query, matching
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _Empresa_item_W = Nothing
            _NumProc_item_W = Nothing
            _ObraProc_item_W = Nothing
            _CodInsProc_item_W = Nothing
            _QtdeProc_item_W = Nothing
            _ValUnitProc_item_W = Nothing
            _SubTotal_item_W = Nothing
            _CategMovFin_item_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        ''' <summary>
        ''' Registers a new AggregateParameter on every access, so repeated TearOff use adds
        ''' duplicates while the cached properties do not.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Private _clause As AggregateClause

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_item() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("Empresa_item", Parameters.Empresa_item)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

            Public ReadOnly Property NumProc_item() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("NumProc_item", Parameters.NumProc_item)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

            Public ReadOnly Property ObraProc_item() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("ObraProc_item", Parameters.ObraProc_item)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

            Public ReadOnly Property CodInsProc_item() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("CodInsProc_item", Parameters.CodInsProc_item)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

            Public ReadOnly Property QtdeProc_item() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("QtdeProc_item", Parameters.QtdeProc_item)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

            Public ReadOnly Property ValUnitProc_item() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("ValUnitProc_item", Parameters.ValUnitProc_item)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

            Public ReadOnly Property SubTotal_item() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("SubTotal_item", Parameters.SubTotal_item)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

            Public ReadOnly Property CategMovFin_item() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("CategMovFin_item", Parameters.CategMovFin_item)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

        End Class

    End Class

    ''' <summary>
    ''' Builds the ON conditions for one joined table through the JoinParameter it wraps. Conditions
    ''' are stored in that parameter's JoinConditions dictionary keyed by column name, which keeps
    ''' them from being duplicated.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Private _Empresa_item_J As JoinCondition = Nothing
        Private _NumProc_item_J As JoinCondition = Nothing
        Private _ObraProc_item_J As JoinCondition = Nothing
        Private _CodInsProc_item_J As JoinCondition = Nothing
        Private _QtdeProc_item_J As JoinCondition = Nothing
        Private _ValUnitProc_item_J As JoinCondition = Nothing
        Private _SubTotal_item_J As JoinCondition = Nothing
        Private _CategMovFin_item_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The TearOff works on the same JoinParameter, so conditions created through it and
        ''' through AddJoinCondition share one dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set by forwarding it to the wrapped
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared dictionary together with this wrapper's cached conditions. Otherwise
        ''' the cached conditions would outlive their removed dictionary entries.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_item_J = Nothing
            Me._NumProc_item_J = Nothing
            Me._ObraProc_item_J = Nothing
            Me._CodInsProc_item_J = Nothing
            Me._QtdeProc_item_J = Nothing
            Me._ValUnitProc_item_J = Nothing
            Me._SubTotal_item_J = Nothing
            Me._CategMovFin_item_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the join condition for a column, creating and registering it only when its name
        ''' is not yet in the dictionary. Calling it twice with the same column therefore returns
        ''' the same condition, and a second Operand argument is then ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String

            ' With no source clause the key is the bare column name. With a source clause it is
            ' qualified by that clause's alias; for example, alias "P" and @NumProc_item give
            ' "[P].[NumProc_item]".
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = Me._joinparameter.JoinConditions(columnName)
            Else
                ' Conditions created here pass Nothing as the last constructor argument, while the
                ' TearOff versions pass "ItensProcIntegracao".
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        ''' <summary>
        ''' Each column property caches the condition from TearOff in this wrapper only. Because the
        ''' TearOff also looks it up in the dictionary first, a new wrapper still gets the same
        ''' condition back.
        ''' </summary>
        Public ReadOnly Property Empresa_item() As JoinCondition
            Get
                If _Empresa_item_J Is Nothing Then
                    _Empresa_item_J = TearOff.Empresa_item
                End If
                Return _Empresa_item_J
            End Get
        End Property

        Public ReadOnly Property NumProc_item() As JoinCondition
            Get
                If _NumProc_item_J Is Nothing Then
                    _NumProc_item_J = TearOff.NumProc_item
                End If
                Return _NumProc_item_J
            End Get
        End Property

        Public ReadOnly Property ObraProc_item() As JoinCondition
            Get
                If _ObraProc_item_J Is Nothing Then
                    _ObraProc_item_J = TearOff.ObraProc_item
                End If
                Return _ObraProc_item_J
            End Get
        End Property

        Public ReadOnly Property CodInsProc_item() As JoinCondition
            Get
                If _CodInsProc_item_J Is Nothing Then
                    _CodInsProc_item_J = TearOff.CodInsProc_item
                End If
                Return _CodInsProc_item_J
            End Get
        End Property

        Public ReadOnly Property QtdeProc_item() As JoinCondition
            Get
                If _QtdeProc_item_J Is Nothing Then
                    _QtdeProc_item_J = TearOff.QtdeProc_item
                End If
                Return _QtdeProc_item_J
            End Get
        End Property

        Public ReadOnly Property ValUnitProc_item() As JoinCondition
            Get
                If _ValUnitProc_item_J Is Nothing Then
                    _ValUnitProc_item_J = TearOff.ValUnitProc_item
                End If
                Return _ValUnitProc_item_J
            End Get
        End Property

        Public ReadOnly Property SubTotal_item() As JoinCondition
            Get
                If _SubTotal_item_J Is Nothing Then
                    _SubTotal_item_J = TearOff.SubTotal_item
                End If
                Return _SubTotal_item_J
            End Get
        End Property

        Public ReadOnly Property CategMovFin_item() As JoinCondition
            Get
                If _CategMovFin_item_J Is Nothing Then
                    _CategMovFin_item_J = TearOff.CategMovFin_item
                End If
                Return _CategMovFin_item_J
            End Get
        End Property

        ''' <summary>
        ''' Finds or creates one equality join condition per column in the wrapped JoinParameter,
        ''' keyed by the bare column name.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Private _clause As JoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_item() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    ' Reusing an existing entry keeps one condition per column even though
                    ' JoinsProxy creates a new JoinClause on every lookup.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_item") Then
                        condition = Me._clause.JoinConditions("Empresa_item")
                    Else
                        ' New conditions start as Equal with an empty string in the third argument
                        ' and "ItensProcIntegracao" as the last one; the caller adjusts the
                        ' returned condition afterwards.
                        condition = New JoinCondition("Empresa_item", Parameters.Empresa_item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensProcIntegracao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumProc_item() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumProc_item") Then
                        condition = Me._clause.JoinConditions("NumProc_item")
                    Else
                        condition = New JoinCondition("NumProc_item", Parameters.NumProc_item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensProcIntegracao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ObraProc_item() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ObraProc_item") Then
                        condition = Me._clause.JoinConditions("ObraProc_item")
                    Else
                        condition = New JoinCondition("ObraProc_item", Parameters.ObraProc_item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensProcIntegracao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodInsProc_item() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodInsProc_item") Then
                        condition = Me._clause.JoinConditions("CodInsProc_item")
                    Else
                        condition = New JoinCondition("CodInsProc_item", Parameters.CodInsProc_item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensProcIntegracao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property QtdeProc_item() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("QtdeProc_item") Then
                        condition = Me._clause.JoinConditions("QtdeProc_item")
                    Else
                        condition = New JoinCondition("QtdeProc_item", Parameters.QtdeProc_item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensProcIntegracao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ValUnitProc_item() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValUnitProc_item") Then
                        condition = Me._clause.JoinConditions("ValUnitProc_item")
                    Else
                        condition = New JoinCondition("ValUnitProc_item", Parameters.ValUnitProc_item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensProcIntegracao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property SubTotal_item() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("SubTotal_item") Then
                        condition = Me._clause.JoinConditions("SubTotal_item")
                    Else
                        condition = New JoinCondition("SubTotal_item", Parameters.SubTotal_item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensProcIntegracao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CategMovFin_item() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CategMovFin_item") Then
                        condition = Me._clause.JoinConditions("CategMovFin_item")
                    Else
                        condition = New JoinCondition("CategMovFin_item", Parameters.CategMovFin_item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensProcIntegracao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

        End Class

    End Class

    ''' <summary>
    ''' Join list registered with the Query through the Joins property. Its indexer returns a
    ''' JoinClause for a known alias so callers can add conditions to that joined table.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause for an alias already in the list, or Nothing for an unknown
        ''' alias. Callers must add the join before indexing it and must check for Nothing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    ' The wrapper is new on every call, so its cached column conditions are not
                    ' kept between lookups. The conditions themselves live in the underlying
                    ' JoinParameter and persist.
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
        End Property

    End Class

End Class
