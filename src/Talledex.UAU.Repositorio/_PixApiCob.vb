' Maps the "PixApiCob" table onto the SqlClientEntity base: typed properties read and write the
' current row of a loaded ADO recordset, and string twins map the empty string to SQL NULL. Rows
' are loaded with text SQL built from QuerySource, and the protected command builders supply the
' insert, update and delete commands to the base class. The PixApiCobInfo overloads validate the
' info's four string fields first, then hand the info to the base Insert, Alter or Delete, and the
' Delete overload also removes the matching row from the loaded recordset. The nested Where,
' Aggregate and Join clause classes register filter, aggregate and join objects on the base Query,
' lazily and cached per column. Parameters and ColumnNames supply the "@"-prefixed ADO parameters
' and the bare column names that every part of the class relies on.
#Region "Using"
Option Explicit On
Option Strict On
Option Infer On

Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAU.Info

Imports UAUADODB
#End Region

''' <summary>
''' Declared MustInherit, so only a derived class can be instantiated. All state below is per
''' instance, and the lazily built clause objects are bound to that instance's Query.
''' </summary>
Public MustInherit Class _PixApiCob
        Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one ADO Field slot per column. Every typed property passes its slot, together with the
    ''' column name, to the base GetField before reading or writing the value.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Stays Nothing until Where is first read. From then on the same WhereClause, with its cached
    ''' parameters, serves this entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Built on the first read of Aggregate and kept for the entity's lifetime, in the same way as
    ''' the where clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Built on the first read of Joins. That first read is also the only point where the proxy is
    ''' handed to the base Query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Filled by ColumnNamesCOM on its first call, so repeated calls return the same instance.
    ''' </summary>
    Private _columnNamesCOM As PixApiCobColumnNames

    Public Sub New()
        ' QuerySource is the table name used in every SQL text built here and in the where
        ' parameters registered by WhereClause, so a subclass that changes it redirects all of
        ' them.
        Me.QuerySource = "PixApiCob"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Load"
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' The text has no placeholders, so the parameter dictionary is passed as Nothing. The
        ' table name is also not bracketed here, unlike the other statements.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Id_Pac As Long) As Boolean
        ' The single key parameter goes into the dictionary first, because the declaration text at
        ' the next step is generated from that dictionary's contents.
        Dim parametros As New ListDictionary()
        Dim filtro As String = ""
        parametros.Add(Parameters.Id_Pac, Id_Pac)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' At this point filtro is still the empty string, so the SQL ends with "WHERE ". The
        ' actual key condition is joined on only at the final call.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & filtro
        ' The key condition comes from the base class, which reads the key list through
        ' GetPrimaryKeyFields and so yields a condition on Id_Pac.
        filtro = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & filtro, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
#End Region

    Public Function ColumnNamesCOM() As PixApiCobColumnNames
        ' Created lazily, so the COM-visible column-name object is allocated only if some caller
        ' asks for it.
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New PixApiCobColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#Region "Properties"
    ''' <summary>
    ''' Reads and writes go through the base typed accessors on the Field resolved for Id_Pac, so
    ''' they act on the recordset's current row. The row must be positioned first, for example by a
    ''' load, by Item or by AddNew.
    ''' </summary>
    Public Overridable Property Id_Pac() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.Id_Pac, ColumnNames.Id_Pac))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.Id_Pac, ColumnNames.Id_Pac), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short-typed access to the current row's NumBanco_Pac column. This matches the SmallInt
    ''' parameter that Parameters declares for the same column.
    ''' </summary>
    Public Overridable Property NumBanco_Pac() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumBanco_Pac, ColumnNames.NumBanco_Pac))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumBanco_Pac, ColumnNames.NumBanco_Pac), Value)
        End Set
    End Property

    Public Overridable Property MetodoREST_Pac() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.MetodoREST_Pac, ColumnNames.MetodoREST_Pac))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.MetodoREST_Pac, ColumnNames.MetodoREST_Pac), Value)
        End Set
    End Property

    Public Overridable Property UrlAPI_Pac() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UrlAPI_Pac, ColumnNames.UrlAPI_Pac))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UrlAPI_Pac, ColumnNames.UrlAPI_Pac), Value)
        End Set
    End Property

    Public Overridable Property VersaoAPI_Pac() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.VersaoAPI_Pac, ColumnNames.VersaoAPI_Pac))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.VersaoAPI_Pac, ColumnNames.VersaoAPI_Pac), Value)
        End Set
    End Property

    Public Overridable Property NomeRequisicao_Pac() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NomeRequisicao_Pac, ColumnNames.NomeRequisicao_Pac))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NomeRequisicao_Pac, ColumnNames.NomeRequisicao_Pac), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean access to Ambiente_Pac, matching the Bit parameter declared for that column.
    ''' </summary>
    Public Overridable Property Ambiente_Pac() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Ambiente_Pac, ColumnNames.Ambiente_Pac))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Ambiente_Pac, ColumnNames.Ambiente_Pac), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' Each s_ property is a text view of its typed twin. A NULL column reads as the empty string;
    ''' otherwise the value is converted by the base GetXAsString helper. Writing "" stores NULL,
    ''' and any other text is converted by SetXAsString and assigned through the typed property.
    ''' </summary>
    Public Overridable Property s_Id_Pac() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Id_Pac) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.Id_Pac, ColumnNames.Id_Pac))
            End If
        End Get
        Set(ByVal Value As String)
            ' In VB, comparing a string with = treats Nothing as equal to the empty string, so
            ' assigning Nothing here also sets the column to NULL rather than raising an error.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Id_Pac)
            Else
                Me.Id_Pac = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same rule as s_Id_Pac. For example, writing "" makes the column NULL and a later
    ''' read returns "", while writing other text stores the parsed Short.
    ''' </summary>
    Public Overridable Property s_NumBanco_Pac() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumBanco_Pac) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumBanco_Pac, ColumnNames.NumBanco_Pac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumBanco_Pac)
            Else
                Me.NumBanco_Pac = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because "" is turned into NULL, a varchar column can never be given a real empty string
    ''' through this property. The typed MetodoREST_Pac property is the only route for storing one.
    ''' </summary>
    Public Overridable Property s_MetodoREST_Pac() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.MetodoREST_Pac) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.MetodoREST_Pac, ColumnNames.MetodoREST_Pac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.MetodoREST_Pac)
            Else
                Me.MetodoREST_Pac = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UrlAPI_Pac() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UrlAPI_Pac) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UrlAPI_Pac, ColumnNames.UrlAPI_Pac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UrlAPI_Pac)
            Else
                Me.UrlAPI_Pac = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_VersaoAPI_Pac() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.VersaoAPI_Pac) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.VersaoAPI_Pac, ColumnNames.VersaoAPI_Pac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.VersaoAPI_Pac)
            Else
                Me.VersaoAPI_Pac = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NomeRequisicao_Pac() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NomeRequisicao_Pac) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NomeRequisicao_Pac, ColumnNames.NomeRequisicao_Pac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NomeRequisicao_Pac)
            Else
                Me.NomeRequisicao_Pac = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text written here is turned into a Boolean by SetBooleanAsString. The accepted spellings
    ''' depend on that base helper.
    ''' </summary>
    Public Overridable Property s_Ambiente_Pac() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Ambiente_Pac) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Ambiente_Pac, ColumnNames.Ambiente_Pac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Ambiente_Pac)
            Else
                Me.Ambiente_Pac = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Created on first access and bound to Me, so filters added through it are registered on this
    ''' entity's own Query.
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
    ''' Built and cached the same way as Where. Aggregate parameters obtained through it go to this
    ''' entity's Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#Region "Commands"
    ''' <summary>
    ''' Builds a text INSERT with positional "?" markers. It uses the full parameter list from
    ''' CreateParameters but leaves Id_Pac out of both the column list and the value list.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim colunas As New StringBuilder()
        Dim valores As New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' For the six non-key parameters, the loop builds
        ' "[NumBanco_Pac],[MetodoREST_Pac],...,[Ambiente_Pac]," together with "?,?,?,?,?,?,". The
        ' column name is the parameter name with its "@" removed, so each parameter name must be
        ' "@" followed by the column name.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            If param.Name <> Parameters.Id_Pac.Name Then
                colunas.Append("[")
                colunas.Append(param.Name.Replace("@", ""))
                colunas.Append("],")
                valores.Append("?,")
            End If
        Next

        ' Id_Pac becomes an output parameter. Because CreateParameters appends it last, it lines
        ' up with the seventh positional "?" in the SELECT that follows the INSERT.
        cmd.Parameters(Parameters.Id_Pac.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' Taking ToString(0, Length - 1) drops the trailing comma from each list. The trailing
        ' "SELECT ? = SCOPE_IDENTITY()" returns the identity value generated by this INSERT
        ' through the output parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                                        Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1), "?")
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same seven parameters, in the same order, as the insert. The SQL text comes from
    ''' the base GetSQLUpdate, which receives that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is needed. The text is the parameter declaration produced from the
    ''' command, followed by a DELETE whose WHERE is the base primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Id_Pac)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order is significant: Id_Pac must stay last, because the insert binds its output "?" by
    ''' position after the six value markers. Changing this order would bind the identity to the
    ''' wrong parameter.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumBanco_Pac)
        cmd.Parameters.Append(Parameters.MetodoREST_Pac)
        cmd.Parameters.Append(Parameters.UrlAPI_Pac)
        cmd.Parameters.Append(Parameters.VersaoAPI_Pac)
        cmd.Parameters.Append(Parameters.NomeRequisicao_Pac)
        cmd.Parameters.Append(Parameters.Ambiente_Pac)
        cmd.Parameters.Append(Parameters.Id_Pac)
    End Sub

    ''' <summary>
    ''' The single key column is Id_Pac. The base class uses this list when it builds the
    ''' primary-key WHERE used by load, update and delete.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Id_Pac}
    End Function

    ''' <summary>
    ''' Id_Pac is also the identity column. This matches the insert, which never sends a value for
    ''' it and reads it back from SCOPE_IDENTITY.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Id_Pac
    End Function
#End Region

    ''' <summary>
    ''' Positions the cursor by counting MoveNext calls from the first row, so the cost grows
    ''' with Index. Index is zero-based: 0 or below stays on the first row, and 2 moves twice to
    ''' reach the third row. An Index at or past RowCount moves RowCount - 1 times and ends on
    ''' the last row. With RowCount 3 and Index 5, that is two moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' When no rows are loaded, RowCount is 0, so any Index of 0 or more takes this branch. The
        ' loop from 0 to -2 then runs zero times and the cursor is only rewound.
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
    ''' The proxy is created and given to Query.SetJoins only on the first read. Later reads return
    ''' that same registered instance without calling SetJoins again.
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
    ''' The Catch rethrows with Throw, which keeps the original exception and stack, so callers see
    ''' the ExceptionValoresInvalidos raised by ValidaDadosNotNull.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPixApiCobInfo As PixApiCobInfo)
        Try
            ValidaDadosNotNull(objPixApiCobInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Id_Pac As Long)
    End Sub

    ''' <summary>
    ''' Only Nothing counts as missing, so empty strings pass validation. A Nothing info object
    ''' fails with a NullReferenceException when its first member is read.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPixApiCobInfo As PixApiCobInfo)
        Dim campos As String = ""
        Try
            ' The names of the missing fields build up in a fixed order, each followed by a comma.
            ' For example, when UrlAPI_Pac and NomeRequisicao_Pac are Nothing, campos becomes
            ' "UrlAPI_Pac,NomeRequisicao_Pac,".
            If objPixApiCobInfo.MetodoREST_Pac Is Nothing Then
                campos &= "MetodoREST_Pac,"
            End If
            If objPixApiCobInfo.UrlAPI_Pac Is Nothing Then
                campos &= "UrlAPI_Pac,"
            End If
            If objPixApiCobInfo.VersaoAPI_Pac Is Nothing Then
                campos &= "VersaoAPI_Pac,"
            End If
            If objPixApiCobInfo.NomeRequisicao_Pac Is Nothing Then
                campos &= "NomeRequisicao_Pac,"
            End If
            ' The exception is raised once, after all four fields are checked, so it reports every
            ' missing field together rather than only the first.
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Info"
    ''' <summary>
    ''' Validates the info, then either reuses the loaded row that has the same key or appends a new
    ''' row. It then copies the six non-key values onto that current row. Id_Pac is never copied, so
    ''' a new row gets its key from the insert's identity readback.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPixApiCobInfo As PixApiCobInfo)
        Try
            ValidaDados(objPixApiCobInfo)
            ' With no rows loaded, no search is made and a new row is always added.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objPixApiCobInfo)
                ' EOF after FindByPrimaryKey means no loaded row has this key, so a row is added.
                ' Otherwise the found row stays current and its values are overwritten in place.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.NumBanco_Pac = objPixApiCobInfo.NumBanco_Pac
            Me.MetodoREST_Pac = objPixApiCobInfo.MetodoREST_Pac
            Me.UrlAPI_Pac = objPixApiCobInfo.UrlAPI_Pac
            Me.VersaoAPI_Pac = objPixApiCobInfo.VersaoAPI_Pac
            Me.NomeRequisicao_Pac = objPixApiCobInfo.NomeRequisicao_Pac
            Me.Ambiente_Pac = objPixApiCobInfo.Ambiente_Pac
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so an info with a Nothing string field never reaches
    ''' the database.
    ''' </summary>
    Public Overloads Function Insert(ByVal objPixApiCobInfo As PixApiCobInfo) As Integer
        Try
            ValidaDados(objPixApiCobInfo)
            MyBase.Insert(objPixApiCobInfo)
            ' The key is read from the info after the base insert and narrowed with CInt. A Long
            ' above 2147483647, such as 2147483648, raises an OverflowException.
            Return CInt(objPixApiCobInfo.Id_Pac)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates the four string fields before the base Alter, which receives the whole info
    ''' object.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objPixApiCobInfo As PixApiCobInfo)
        Try
            ValidaDados(objPixApiCobInfo)
            MyBase.Alter(objPixApiCobInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a new info whose other fields keep their default values, then delegates to
    ''' the info overload. Only Id_Pac matters for deletion there.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Id_Pac As Long)
        Try
            ValidaDELETE(Id_Pac)
            Dim info As New PixApiCobInfo()
            info.Id_Pac = Id_Pac
            Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' First deletes through the base class, then removes the same row from the loaded recordset so
    ''' that the in-memory data matches the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objPixApiCobInfo As PixApiCobInfo)
        Try
            ValidaDELETE(objPixApiCobInfo.Id_Pac)
            MyBase.Delete(objPixApiCobInfo)
            ' With no rows loaded there is nothing in memory to remove, so the recordset is left
            ' untouched.
            If MyBase.RowCount <> 0 Then
                ' The cursor position and filter are saved before FindByPrimaryKey moves the
                ' cursor. RestaurarPosicaoFiltro puts them back afterwards, so the caller's view
                ' is preserved whether or not the row was found.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim info As New PixApiCobInfo()
                info.Id_Pac = objPixApiCobInfo.Id_Pac
                ' The search uses a fresh info carrying only the key, so the other values in the
                ' caller's info play no part in finding the row.
                MyBase.FindByPrimaryKey(info)
                ' The recordset deletes only the current row, and AcceptChanges on that same row
                ' keeps the removal from being sent to the database again.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the info from the typed properties, so it reflects whichever row is current. Call it
    ''' after positioning, for example with Item.
    ''' </summary>
    Public Function GetInfoData() As PixApiCobInfo
        Dim info As New PixApiCobInfo()
        ' The fields are copied only when the view is at neither EOF nor BOF, that is, when
        ' the ADO recordset has a current row. Otherwise the info comes back with its default
        ' values.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            info.Id_Pac = Me.Id_Pac
            info.NumBanco_Pac = Me.NumBanco_Pac
            info.MetodoREST_Pac = Me.MetodoREST_Pac
            info.UrlAPI_Pac = Me.UrlAPI_Pac
            info.VersaoAPI_Pac = Me.VersaoAPI_Pac
            info.NomeRequisicao_Pac = Me.NomeRequisicao_Pac
            info.Ambiente_Pac = Me.Ambiente_Pac
        End If
        Return info
    End Function
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for this entity. Each property hands out one WhereParameter per
    ''' column, cached until WhereClauseReset, and registers it on the entity's Query under
    ''' QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

#Region "WhereParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Private _clause As WhereClause

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

#Region "Id_Pac"
            ''' <summary>
            ''' Every read makes a new WhereParameter with the Equal operand and adds it to the
            ''' Query. Reading a tear-off property twice therefore registers two filters on the same
            ''' column, unlike the cached properties of the outer clause.
            ''' </summary>
            Public ReadOnly Property Id_Pac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_Pac, Parameters.Id_Pac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "NumBanco_Pac"
            Public ReadOnly Property NumBanco_Pac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBanco_Pac, Parameters.NumBanco_Pac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "MetodoREST_Pac"
            Public ReadOnly Property MetodoREST_Pac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MetodoREST_Pac, Parameters.MetodoREST_Pac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "UrlAPI_Pac"
            Public ReadOnly Property UrlAPI_Pac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UrlAPI_Pac, Parameters.UrlAPI_Pac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "VersaoAPI_Pac"
            Public ReadOnly Property VersaoAPI_Pac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.VersaoAPI_Pac, Parameters.VersaoAPI_Pac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "NomeRequisicao_Pac"
            Public ReadOnly Property NomeRequisicao_Pac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeRequisicao_Pac, Parameters.NomeRequisicao_Pac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "Ambiente_Pac"
            Public ReadOnly Property Ambiente_Pac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ambiente_Pac, Parameters.Ambiente_Pac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

        End Class
#End Region

        ''' <summary>
        ''' These fields cache one tear-off parameter per column, so repeated reads of the outer
        ''' properties return the same registered filter instead of adding another.
        ''' </summary>
        Private _Id_Pac_W As WhereParameter = Nothing
        Private _NumBanco_Pac_W As WhereParameter = Nothing
        Private _MetodoREST_Pac_W As WhereParameter = Nothing
        Private _UrlAPI_Pac_W As WhereParameter = Nothing
        Private _VersaoAPI_Pac_W As WhereParameter = Nothing
        Private _NomeRequisicao_Pac_W As WhereParameter = Nothing
        Private _Ambiente_Pac_W As WhereParameter = Nothing

        ''' <summary>
        ''' The cached parameters and the Query's where list are cleared together. Clearing only the
        ''' cache would leave old filters active, and clearing only the Query would leave cached
        ''' objects that are no longer registered and would not be re-added.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Id_Pac_W = Nothing
            _NumBanco_Pac_W = Nothing
            _MetodoREST_Pac_W = Nothing
            _UrlAPI_Pac_W = Nothing
            _VersaoAPI_Pac_W = Nothing
            _NomeRequisicao_Pac_W = Nothing
            _Ambiente_Pac_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

#Region "Where Functions"
#Region "Id_Pac"
        ''' <summary>
        ''' The first read registers a filter through the tear-off. Later reads return the same
        ''' object until a reset, so setting its value again changes the existing filter rather than
        ''' adding one.
        ''' </summary>
        Public ReadOnly Property Id_Pac() As WhereParameter
            Get
                If _Id_Pac_W Is Nothing Then
                    _Id_Pac_W = TearOff.Id_Pac
                End If
                Return _Id_Pac_W
            End Get
        End Property
#End Region

#Region "NumBanco_Pac"
        Public ReadOnly Property NumBanco_Pac() As WhereParameter
            Get
                If _NumBanco_Pac_W Is Nothing Then
                    _NumBanco_Pac_W = TearOff.NumBanco_Pac
                End If
                Return _NumBanco_Pac_W
            End Get
        End Property
#End Region

#Region "MetodoREST_Pac"
        Public ReadOnly Property MetodoREST_Pac() As WhereParameter
            Get
                If _MetodoREST_Pac_W Is Nothing Then
                    _MetodoREST_Pac_W = TearOff.MetodoREST_Pac
                End If
                Return _MetodoREST_Pac_W
            End Get
        End Property
#End Region

#Region "UrlAPI_Pac"
        Public ReadOnly Property UrlAPI_Pac() As WhereParameter
            Get
                If _UrlAPI_Pac_W Is Nothing Then
                    _UrlAPI_Pac_W = TearOff.UrlAPI_Pac
                End If
                Return _UrlAPI_Pac_W
            End Get
        End Property
#End Region

#Region "VersaoAPI_Pac"
        Public ReadOnly Property VersaoAPI_Pac() As WhereParameter
            Get
                If _VersaoAPI_Pac_W Is Nothing Then
                    _VersaoAPI_Pac_W = TearOff.VersaoAPI_Pac
                End If
                Return _VersaoAPI_Pac_W
            End Get
        End Property
#End Region

#Region "NomeRequisicao_Pac"
        Public ReadOnly Property NomeRequisicao_Pac() As WhereParameter
            Get
                If _NomeRequisicao_Pac_W Is Nothing Then
                    _NomeRequisicao_Pac_W = TearOff.NomeRequisicao_Pac
                End If
                Return _NomeRequisicao_Pac_W
            End Get
        End Property
#End Region

#Region "Ambiente_Pac"
        Public ReadOnly Property Ambiente_Pac() As WhereParameter
            Get
                If _Ambiente_Pac_W Is Nothing Then
                    _Ambiente_Pac_W = TearOff.Ambiente_Pac
                End If
                Return _Ambiente_Pac_W
            End Get
        End Property
#End Region


        ''' <summary>
        ''' The entity whose Query receives the parameters. The nested tear-off class reaches it
        ''' through its _clause reference.
        ''' </summary>
        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and shared by all the cached properties of this clause.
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

#End Region

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Builds aggregate parameters for this entity with the same two-level pattern as WhereClause.
    ''' The tear-off creates and registers a new parameter on every read, and the outer properties
    ''' cache one per column until AggregateClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause


#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Private _clause As AggregateClause

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

#Region "Id_Pac"
            ''' <summary>
            ''' Each read adds a new AggregateParameter to the Query. Unlike where parameters, it is
            ''' registered without the QuerySource table name.
            ''' </summary>
            Public ReadOnly Property Id_Pac() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_Pac, Parameters.Id_Pac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "NumBanco_Pac"
            Public ReadOnly Property NumBanco_Pac() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBanco_Pac, Parameters.NumBanco_Pac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "MetodoREST_Pac"
            Public ReadOnly Property MetodoREST_Pac() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MetodoREST_Pac, Parameters.MetodoREST_Pac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "UrlAPI_Pac"
            Public ReadOnly Property UrlAPI_Pac() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UrlAPI_Pac, Parameters.UrlAPI_Pac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "VersaoAPI_Pac"
            Public ReadOnly Property VersaoAPI_Pac() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VersaoAPI_Pac, Parameters.VersaoAPI_Pac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "NomeRequisicao_Pac"
            Public ReadOnly Property NomeRequisicao_Pac() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeRequisicao_Pac, Parameters.NomeRequisicao_Pac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "Ambiente_Pac"
            Public ReadOnly Property Ambiente_Pac() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ambiente_Pac, Parameters.Ambiente_Pac)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region


        End Class

#End Region

        ''' <summary>
        ''' These fields cache one aggregate parameter per column, so repeated reads of the outer
        ''' properties reuse the registered parameter.
        ''' </summary>
        Private _Id_Pac_W As AggregateParameter = Nothing
        Private _NumBanco_Pac_W As AggregateParameter = Nothing
        Private _MetodoREST_Pac_W As AggregateParameter = Nothing
        Private _UrlAPI_Pac_W As AggregateParameter = Nothing
        Private _VersaoAPI_Pac_W As AggregateParameter = Nothing
        Private _NomeRequisicao_Pac_W As AggregateParameter = Nothing
        Private _Ambiente_Pac_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears both the cached aggregate parameters and the Query's aggregate list, keeping the
        ''' two in step in the same way as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Id_Pac_W = Nothing
            _NumBanco_Pac_W = Nothing
            _MetodoREST_Pac_W = Nothing
            _UrlAPI_Pac_W = Nothing
            _VersaoAPI_Pac_W = Nothing
            _NomeRequisicao_Pac_W = Nothing
            _Ambiente_Pac_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

#Region "AggregateParameter Functions"
        ''' <summary>
        ''' The first read registers the aggregate through the tear-off. Later reads return the
        ''' cached object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Id_Pac() As AggregateParameter
            Get
                If _Id_Pac_W Is Nothing Then
                    _Id_Pac_W = TearOff.Id_Pac
                End If
                Return _Id_Pac_W
            End Get
        End Property

        Public ReadOnly Property NumBanco_Pac() As AggregateParameter
            Get
                If _NumBanco_Pac_W Is Nothing Then
                    _NumBanco_Pac_W = TearOff.NumBanco_Pac
                End If
                Return _NumBanco_Pac_W
            End Get
        End Property

        Public ReadOnly Property MetodoREST_Pac() As AggregateParameter
            Get
                If _MetodoREST_Pac_W Is Nothing Then
                    _MetodoREST_Pac_W = TearOff.MetodoREST_Pac
                End If
                Return _MetodoREST_Pac_W
            End Get
        End Property

        Public ReadOnly Property UrlAPI_Pac() As AggregateParameter
            Get
                If _UrlAPI_Pac_W Is Nothing Then
                    _UrlAPI_Pac_W = TearOff.UrlAPI_Pac
                End If
                Return _UrlAPI_Pac_W
            End Get
        End Property

        Public ReadOnly Property VersaoAPI_Pac() As AggregateParameter
            Get
                If _VersaoAPI_Pac_W Is Nothing Then
                    _VersaoAPI_Pac_W = TearOff.VersaoAPI_Pac
                End If
                Return _VersaoAPI_Pac_W
            End Get
        End Property

        Public ReadOnly Property NomeRequisicao_Pac() As AggregateParameter
            Get
                If _NomeRequisicao_Pac_W Is Nothing Then
                    _NomeRequisicao_Pac_W = TearOff.NomeRequisicao_Pac
                End If
                Return _NomeRequisicao_Pac_W
            End Get
        End Property

        Public ReadOnly Property Ambiente_Pac() As AggregateParameter
            Get
                If _Ambiente_Pac_W Is Nothing Then
                    _Ambiente_Pac_W = TearOff.Ambiente_Pac
                End If
                Return _Ambiente_Pac_W
            End Get
        End Property


#End Region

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
#End Region

#Region "JoinClause"

    ''' <summary>
    ''' Wraps one JoinParameter taken from the JoinsProxy. Conditions are stored in that shared
    ''' JoinParameter, while the _J fields only cache what this wrapper has already read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Private _Id_Pac_J As JoinCondition = Nothing
        Private _NumBanco_Pac_J As JoinCondition = Nothing
        Private _MetodoREST_Pac_J As JoinCondition = Nothing
        Private _UrlAPI_Pac_J As JoinCondition = Nothing
        Private _VersaoAPI_Pac_J As JoinCondition = Nothing
        Private _NomeRequisicao_Pac_J As JoinCondition = Nothing
        Private _Ambiente_Pac_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off shares the same JoinParameter as this clause, so conditions it adds are
        ''' visible to every JoinClause wrapping that parameter.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

#Region "JoinParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Private _clause As JoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

#Region "Id_Pac"
            ''' <summary>
            ''' Unlike the where tear-off, this one looks up the column name in JoinConditions first
            ''' and returns a stored condition when there is one. A new condition, with Equal and
            ''' the table "PixApiCob", is added only when the name is absent.
            ''' </summary>
            Public ReadOnly Property Id_Pac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Id_Pac) Then
                        where = Me._clause.JoinConditions(ColumnNames.Id_Pac)
                    Else
                        where = New JoinCondition(ColumnNames.Id_Pac, Parameters.Id_Pac, "", WhereParameter.Operand.Equal, False, Nothing, "PixApiCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
#End Region

#Region "NumBanco_Pac"
            Public ReadOnly Property NumBanco_Pac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumBanco_Pac) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumBanco_Pac)
                    Else
                        where = New JoinCondition(ColumnNames.NumBanco_Pac, Parameters.NumBanco_Pac, "", WhereParameter.Operand.Equal, False, Nothing, "PixApiCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
#End Region

#Region "MetodoREST_Pac"
            Public ReadOnly Property MetodoREST_Pac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.MetodoREST_Pac) Then
                        where = Me._clause.JoinConditions(ColumnNames.MetodoREST_Pac)
                    Else
                        where = New JoinCondition(ColumnNames.MetodoREST_Pac, Parameters.MetodoREST_Pac, "", WhereParameter.Operand.Equal, False, Nothing, "PixApiCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
#End Region

#Region "UrlAPI_Pac"
            Public ReadOnly Property UrlAPI_Pac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UrlAPI_Pac) Then
                        where = Me._clause.JoinConditions(ColumnNames.UrlAPI_Pac)
                    Else
                        where = New JoinCondition(ColumnNames.UrlAPI_Pac, Parameters.UrlAPI_Pac, "", WhereParameter.Operand.Equal, False, Nothing, "PixApiCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
#End Region

#Region "VersaoAPI_Pac"
            Public ReadOnly Property VersaoAPI_Pac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.VersaoAPI_Pac) Then
                        where = Me._clause.JoinConditions(ColumnNames.VersaoAPI_Pac)
                    Else
                        where = New JoinCondition(ColumnNames.VersaoAPI_Pac, Parameters.VersaoAPI_Pac, "", WhereParameter.Operand.Equal, False, Nothing, "PixApiCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
#End Region

#Region "NomeRequisicao_Pac"
            Public ReadOnly Property NomeRequisicao_Pac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NomeRequisicao_Pac) Then
                        where = Me._clause.JoinConditions(ColumnNames.NomeRequisicao_Pac)
                    Else
                        where = New JoinCondition(ColumnNames.NomeRequisicao_Pac, Parameters.NomeRequisicao_Pac, "", WhereParameter.Operand.Equal, False, Nothing, "PixApiCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
#End Region

#Region "Ambiente_Pac"
            Public ReadOnly Property Ambiente_Pac() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ambiente_Pac) Then
                        where = Me._clause.JoinConditions(ColumnNames.Ambiente_Pac)
                    Else
                        where = New JoinCondition(ColumnNames.Ambiente_Pac, Parameters.Ambiente_Pac, "", WhereParameter.Operand.Equal, False, Nothing, "PixApiCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
#End Region


        End Class

#End Region

#Region "JoinParameter Functions"
#Region "Id_Pac"


        ''' <summary>
        ''' Caches the condition from the tear-off in this wrapper. Because JoinsProxy hands out a
        ''' new wrapper on each indexer call, the cache lasts only as long as the caller keeps this
        ''' JoinClause.
        ''' </summary>
        Public ReadOnly Property Id_Pac() As JoinCondition
            Get
                If _Id_Pac_J Is Nothing Then
                    _Id_Pac_J = TearOff.Id_Pac
                End If
                Return _Id_Pac_J
            End Get
        End Property
#End Region

#Region "NumBanco_Pac"


        Public ReadOnly Property NumBanco_Pac() As JoinCondition
            Get
                If _NumBanco_Pac_J Is Nothing Then
                    _NumBanco_Pac_J = TearOff.NumBanco_Pac
                End If
                Return _NumBanco_Pac_J
            End Get
        End Property
#End Region

#Region "MetodoREST_Pac"


        Public ReadOnly Property MetodoREST_Pac() As JoinCondition
            Get
                If _MetodoREST_Pac_J Is Nothing Then
                    _MetodoREST_Pac_J = TearOff.MetodoREST_Pac
                End If
                Return _MetodoREST_Pac_J
            End Get
        End Property
#End Region

#Region "UrlAPI_Pac"


        Public ReadOnly Property UrlAPI_Pac() As JoinCondition
            Get
                If _UrlAPI_Pac_J Is Nothing Then
                    _UrlAPI_Pac_J = TearOff.UrlAPI_Pac
                End If
                Return _UrlAPI_Pac_J
            End Get
        End Property
#End Region

#Region "VersaoAPI_Pac"


        Public ReadOnly Property VersaoAPI_Pac() As JoinCondition
            Get
                If _VersaoAPI_Pac_J Is Nothing Then
                    _VersaoAPI_Pac_J = TearOff.VersaoAPI_Pac
                End If
                Return _VersaoAPI_Pac_J
            End Get
        End Property
#End Region

#Region "NomeRequisicao_Pac"


        Public ReadOnly Property NomeRequisicao_Pac() As JoinCondition
            Get
                If _NomeRequisicao_Pac_J Is Nothing Then
                    _NomeRequisicao_Pac_J = TearOff.NomeRequisicao_Pac
                End If
                Return _NomeRequisicao_Pac_J
            End Get
        End Property
#End Region

#Region "Ambiente_Pac"


        Public ReadOnly Property Ambiente_Pac() As JoinCondition
            Get
                If _Ambiente_Pac_J Is Nothing Then
                    _Ambiente_Pac_J = TearOff.Ambiente_Pac
                End If
                Return _Ambiente_Pac_J
            End Get
        End Property
#End Region


#End Region

        ''' <summary>
        ''' The column is passed straight to the JoinParameter, which records it as a result column
        ''' taken from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions on the shared JoinParameter and the condition objects cached
        ''' by properties already read on this instance.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Id_Pac_J = Nothing
            Me._NumBanco_Pac_J = Nothing
            Me._MetodoREST_Pac_J = Nothing
            Me._UrlAPI_Pac_J = Nothing
            Me._VersaoAPI_Pac_J = Nothing
            Me._NomeRequisicao_Pac_J = Nothing
            Me._Ambiente_Pac_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds or reuses a join condition on an arbitrary parameter. The key is the bare column
        ''' name, or the column qualified by another join's alias when FromJoinClause is given.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
                                        Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ' Without a source clause, the key is the parameter name with "@" removed. For
                ' example, @Id_Pac gives "Id_Pac", the same key the Id_Pac tear-off property looks
                ' up.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose alias is P, @NumBanco_Pac becomes
                ' "[P].[NumBanco_Pac]", so the condition refers to the other joined table's
                ' column.
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & _
                               ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim join As JoinCondition
            ' When the key is already present, the stored condition is returned unchanged, so the
            ' Operand argument has no effect on it.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                join = Me._joinparameter.JoinConditions(ColumnName)
            Else
                join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If

            Return join
        End Function

    End Class

    ''' <summary>
    ''' Exposes the base join list by alias, wrapping each JoinParameter in a JoinClause that adds
    ''' the typed column properties.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' Returns a new JoinClause on every read and Nothing for an unknown alias. Callers must
        ''' check for Nothing and keep the returned wrapper if they rely on its cached conditions.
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
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Defines the ADO parameter for each column. Each name is "@" plus the column name, which the
    ''' insert and join code rely on when they strip the "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Id_Pac As UAUADODB.Parameter
            Get
                ' CriaADODBAParameter is called on every read of these properties. Size 0 is used
                ' for the fixed-size BigInt, SmallInt and Bit types, and the VarChar columns give
                ' their lengths of 20, 200, 3 and 30.
                Return UAUADODBUtil.CriaADODBAParameter("@Id_Pac", SqlDbType.BigInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumBanco_Pac As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumBanco_Pac", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property MetodoREST_Pac As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MetodoREST_Pac", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property UrlAPI_Pac As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UrlAPI_Pac", SqlDbType.VarChar, 200)
            End Get
        End Property
        Public Shared ReadOnly Property VersaoAPI_Pac As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VersaoAPI_Pac", SqlDbType.VarChar, 3)
            End Get
        End Property
        Public Shared ReadOnly Property NomeRequisicao_Pac As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NomeRequisicao_Pac", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property Ambiente_Pac As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ambiente_Pac", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Holds the bare column names used for field lookup, where parameters, join keys and the
    ''' primary-key and identity lists. They must match the table's columns and the parameter names
    ''' minus "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Id_Pac As String = "Id_Pac"
        Public Const NumBanco_Pac As String = "NumBanco_Pac"
        Public Const MetodoREST_Pac As String = "MetodoREST_Pac"
        Public Const UrlAPI_Pac As String = "UrlAPI_Pac"
        Public Const VersaoAPI_Pac As String = "VersaoAPI_Pac"
        Public Const NomeRequisicao_Pac As String = "NomeRequisicao_Pac"
        Public Const Ambiente_Pac As String = "Ambiente_Pac"
    End Class

    ''' <summary>
    ''' Marked ComClass, so COM clients can read the same column names as instance properties
    ''' through ColumnNamesCOM. The other nested classes are hidden from COM.
    ''' </summary>
    <ComClass()>
    Public Class PixApiCobColumnNames

        Public ReadOnly Property Id_Pac() As String
            Get
                Return ColumnNames.Id_Pac
            End Get
        End Property
        Public ReadOnly Property NumBanco_Pac() As String
            Get
                Return ColumnNames.NumBanco_Pac
            End Get
        End Property
        Public ReadOnly Property MetodoREST_Pac() As String
            Get
                Return ColumnNames.MetodoREST_Pac
            End Get
        End Property
        Public ReadOnly Property UrlAPI_Pac() As String
            Get
                Return ColumnNames.UrlAPI_Pac
            End Get
        End Property
        Public ReadOnly Property VersaoAPI_Pac() As String
            Get
                Return ColumnNames.VersaoAPI_Pac
            End Get
        End Property
        Public ReadOnly Property NomeRequisicao_Pac() As String
            Get
                Return ColumnNames.NomeRequisicao_Pac
            End Get
        End Property
        Public ReadOnly Property Ambiente_Pac() As String
            Get
                Return ColumnNames.Ambiente_Pac
            End Get
        End Property


    End Class

#Region "Fields"
    ''' <summary>
    ''' Each property holds the ADO Field object for one column. The outer class stores an instance
    ''' in fields and passes these slots to GetField for each typed property read or write.
    ''' </summary>
    Private Class MyFields
        Private _Id_Pac As UAUADODB.Field
        Private _NumBanco_Pac As UAUADODB.Field
        Private _MetodoREST_Pac As UAUADODB.Field
        Private _UrlAPI_Pac As UAUADODB.Field
        Private _VersaoAPI_Pac As UAUADODB.Field
        Private _NomeRequisicao_Pac As UAUADODB.Field
        Private _Ambiente_Pac As UAUADODB.Field

        Public Property Id_Pac() As UAUADODB.Field
            Get
                Return _Id_Pac
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Id_Pac = Value
            End Set
        End Property

        Public Property NumBanco_Pac() As UAUADODB.Field
            Get
                Return _NumBanco_Pac
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumBanco_Pac = Value
            End Set
        End Property

        Public Property MetodoREST_Pac() As UAUADODB.Field
            Get
                Return _MetodoREST_Pac
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _MetodoREST_Pac = Value
            End Set
        End Property

        Public Property UrlAPI_Pac() As UAUADODB.Field
            Get
                Return _UrlAPI_Pac
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UrlAPI_Pac = Value
            End Set
        End Property

        Public Property VersaoAPI_Pac() As UAUADODB.Field
            Get
                Return _VersaoAPI_Pac
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _VersaoAPI_Pac = Value
            End Set
        End Property

        Public Property NomeRequisicao_Pac() As UAUADODB.Field
            Get
                Return _NomeRequisicao_Pac
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NomeRequisicao_Pac = Value
            End Set
        End Property

        Public Property Ambiente_Pac() As UAUADODB.Field
            Get
                Return _Ambiente_Pac
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Ambiente_Pac = Value
            End Set
        End Property
    End Class
#End Region

End Class
