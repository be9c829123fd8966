' Maps rows of the PesLogAudit table onto the SqlClientEntity base, so callers can load, edit,
' insert, update and delete them through an ADODB recordset. Typed properties read and write
' columns of the current row, and the s_ properties expose the same columns as text, where an
' empty string means null. The Info operations validate a PesLogAuditInfo before handing it to the
' base class. The Get...Command overrides build their SQL from the shared Parameters factory.
' Where, Aggregate and Joins lazily create nested clause objects that register conditions on the
' base Query before a load runs. Cod_PLog is both the key and the identity column, so it is left
' out of the inserted columns and read back afterwards.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
''' <summary>
''' MustInherit, so a derived class is created, and that class inherits every column property and
''' command builder declared here.
''' </summary>
Public MustInherit Class _PesLogAudit
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed and string property passes its slot, together
    ''' with the column name, to GetField to reach the value in the current row.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and then reused, so every condition added through it
    ''' lands on this entity's Query.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate and reused in the same way as the where clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on the first read of Joins, which also registers it with Query.SetJoins; later reads
    ''' return the same proxy.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Built on the first call to ColumnNamesCOM, so callers share one name object per entity.
    ''' </summary>
    Private _columnNamesCom As PesLogAuditColumnNames

    Public Sub New()
        ' QuerySource is the table name placed in every SQL string built here. It is also the key
        ' under which TearOffWhereParameter registers each where condition.
        Me.QuerySource = "PesLogAudit"
    End Sub

    Public Overrides Sub AddNew()
        ' Only forwards to the base, leaving the new row blank. The AddNew(PesLogAuditInfo)
        ' overload further down fills the row from an info object.
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' A plain SELECT needs no parameters, so LoadFromSql receives Nothing for the list.
        Dim paramList As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Cod_PLog As Integer) As Boolean
        ' paramList carries the key value to LoadFromSql, and is also passed to
        ' CriaDeclaracaoParametros to build the text that precedes the SELECT.
        Dim paramList As ListDictionary = New ListDictionary()
        Dim sWhere As String = ""
        paramList.Add(Parameters.Cod_PLog, Cod_PLog)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        ' sWhere is still empty at this point, so sql ends in "WHERE ". The key condition is added
        ' on the return line, after GetWherePrimaryKey has filled sWhere. Reordering these lines
        ' would change what is appended.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
        sWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & sWhere, paramList, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As PesLogAuditColumnNames
        ' Lazy creation: the first call builds the name object, and later calls return the same
        ' instance.
        If _columnNamesCom Is Nothing Then
            _columnNamesCom = New PesLogAuditColumnNames()
        End If
        Return _columnNamesCom
    End Function

#Region "Properties"
    ''' <summary>
    ''' The typed properties act on whichever row the recordset is positioned on. That position is
    ''' set by the loads, by Item or by FindByPrimaryKey, so read or write only after positioning.
    ''' </summary>
    Public Overridable Property Cod_PLog() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Cod_PLog, "Cod_PLog"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Cod_PLog, "Cod_PLog"), value)
        End Set
    End Property

    Public Overridable Property Origem_PLog() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Origem_PLog, "Origem_PLog"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Origem_PLog, "Origem_PLog"), value)
        End Set
    End Property

    Public Overridable Property UsrCad_PLog() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_PLog, "UsrCad_PLog"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_PLog, "UsrCad_PLog"), value)
        End Set
    End Property

    Public Overridable Property CodPes_PLog() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_PLog, "CodPes_PLog"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPes_PLog, "CodPes_PLog"), value)
        End Set
    End Property

    Public Overridable Property DtCad_PLog() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtCad_PLog, "DtCad_PLog"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtCad_PLog, "DtCad_PLog"), value)
        End Set
    End Property

    ''' <summary>
    ''' Acao_PLog travels as a TinyInt parameter and is held as a Byte, which limits it to 0 through
    ''' 255.
    ''' </summary>
    Public Overridable Property Acao_PLog() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Acao_PLog, "Acao_PLog"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Acao_PLog, "Acao_PLog"), value)
        End Set
    End Property

    Public Overridable Property CodProspect_PLog() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodProspect_PLog, "CodProspect_PLog"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodProspect_PLog, "CodProspect_PLog"), value)
        End Set
    End Property

    Public Overridable Property CodClgpd_Plog() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodClgpd_Plog, "CodClgpd_Plog"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodClgpd_Plog, "CodClgpd_Plog"), value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' Reading a null column returns String.Empty instead of going through GetIntegerAsString.
    ''' Setting the empty string marks the column null, and any other text is converted and assigned
    ''' through the typed Cod_PLog setter.
    ''' </summary>
    Public Overridable Property s_Cod_PLog() As String
        Get
            If MyBase.IsColumnNull("Cod_PLog") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_PLog, "Cod_PLog"))
            End If
        End Get
        Set(ByVal value As String)
            ' The VB = operator treats Nothing as equal to String.Empty, so assigning Nothing also
            ' marks the column null.
            If String.Empty = value Then
                MyBase.SetColumnNull("Cod_PLog")
            Else
                ' Non-empty text goes through the typed setter, so it follows the same path as
                ' assigning Cod_PLog directly.
                Me.Cod_PLog = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as s_Cod_PLog. Here the text passes through SetStringAsString and the
    ''' Origem_PLog setter.
    ''' </summary>
    Public Overridable Property s_Origem_PLog() As String
        Get
            If MyBase.IsColumnNull("Origem_PLog") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Origem_PLog, "Origem_PLog"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Origem_PLog")
            Else
                Me.Origem_PLog = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_PLog() As String
        Get
            If MyBase.IsColumnNull("UsrCad_PLog") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_PLog, "UsrCad_PLog"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrCad_PLog")
            Else
                Me.UsrCad_PLog = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPes_PLog() As String
        Get
            If MyBase.IsColumnNull("CodPes_PLog") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_PLog, "CodPes_PLog"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodPes_PLog")
            Else
                Me.CodPes_PLog = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text goes through SetDateTimeAsString and then the DtCad_PLog setter. Its conversion
    ''' rules are those of that base method.
    ''' </summary>
    Public Overridable Property s_DtCad_PLog() As String
        Get
            If MyBase.IsColumnNull("DtCad_PLog") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtCad_PLog, "DtCad_PLog"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DtCad_PLog")
            Else
                Me.DtCad_PLog = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column shown as text. Non-empty text is converted by SetByteAsString, and an empty
    ''' string marks Acao_PLog null.
    ''' </summary>
    Public Overridable Property s_Acao_PLog() As String
        Get
            If MyBase.IsColumnNull("Acao_PLog") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Acao_PLog, "Acao_PLog"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Acao_PLog")
            Else
                Me.Acao_PLog = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodProspect_PLog() As String
        Get
            If MyBase.IsColumnNull("CodProspect_PLog") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodProspect_PLog, "CodProspect_PLog"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodProspect_PLog")
            Else
                Me.CodProspect_PLog = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodClgpd_Plog() As String
        Get
            If MyBase.IsColumnNull("CodClgpd_Plog") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodClgpd_Plog, "CodClgpd_Plog"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodClgpd_Plog")
            Else
                Me.CodClgpd_Plog = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' One WhereClause per entity, built around Me, so each condition obtained from it is added to
    ''' this entity's Query.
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
    ''' One AggregateClause per entity, built around Me. Parameters obtained from it are added to
    ''' this entity's Query.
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
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim fieldList As New StringBuilder()
        Dim valueList As New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' CreateParameters appends all eight parameters, the key last. The loop below relies on
        ' that order.
        CreateParameters(cmd)
        ' Skips the key, so the identity column is never in the column list. For the other seven
        ' parameters this produces "[Origem_PLog],...,[CodClgpd_Plog]," and "?,?,?,?,?,?,?,".
        For Each param As UAUADODB.Parameter In cmd.Parameters
            If param.Name <> Parameters.Cod_PLog.Name Then
                fieldList.Append("[")
                ' Parameter names carry "@", and removing it gives the column name.
                fieldList.Append(param.Name.Replace("@", ""))
                fieldList.Append("],")
                valueList.Append("?,")
            End If
        Next
        ' The key becomes an output parameter, so the value from the trailing SELECT ... =
        ' SCOPE_IDENTITY() is written back into it.
        cmd.Parameters(Parameters.Cod_PLog.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from both lists. The question marks
        ' bind by position: seven values, then the final "?" of the SELECT, which matches Cod_PLog
        ' only because CreateParameters appends it last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, fieldList.ToString(0, fieldList.Length - 1), valueList.ToString(0, valueList.Length - 1), "?")
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' Unlike the insert, the update receives the full list including the key, and GetSQLUpdate
        ' builds the statement text from it.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Deleting needs only the key, so this command carries a single parameter.
        cmd.Parameters.Append(Parameters.Cod_PLog)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' Appends to the text CriaDeclaracaoParametros produced from the command, so that text
        ' comes before the DELETE.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Order matters. Question-mark placeholders are positional, and GetInsertCommand depends on
    ''' Cod_PLog being the last parameter. Moving it, or inserting another parameter after it, would
    ''' shift values into the wrong columns.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Origem_PLog)
        cmd.Parameters.Append(Parameters.UsrCad_PLog)
        cmd.Parameters.Append(Parameters.CodPes_PLog)
        cmd.Parameters.Append(Parameters.DtCad_PLog)
        cmd.Parameters.Append(Parameters.Acao_PLog)
        cmd.Parameters.Append(Parameters.CodProspect_PLog)
        cmd.Parameters.Append(Parameters.CodClgpd_Plog)
        cmd.Parameters.Append(Parameters.Cod_PLog)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Cod_PLog is the only primary-key column, and GetWherePrimaryKey is used by the load and
        ' delete statements here.
        Return New String() {"Cod_PLog"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        ' The key is also the identity column, which is why GetInsertCommand leaves it out of the
        ' inserted columns and reads it back as output.
        Return "Cod_PLog"
    End Function
#End Region

    ''' <summary>
    ''' Positions the cursor by walking forward from the first row. For example, with RowCount 5,
    ''' Index 2 rewinds and moves twice, landing on the third row. Index 0 or any negative value
    ''' stays on the first row. Index 5 or more moves forward RowCount - 1 times, to the last row.
    ''' The cost grows linearly with Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' When RowCount is 0, any Index of 0 or more takes this branch. The loop 0 To -2 then runs
        ' no times, so only Rewind happens. With RowCount 1 the loop 0 To -1 is likewise skipped.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' For an Index between 1 and RowCount - 1, the loop 0 To Index - 1 calls MoveNext
            ' exactly Index times after the rewind.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The first read creates the proxy and hands it to Query.SetJoins, so the query and callers
    ''' share one list. Later reads return it without registering it again.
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
    ''' Runs only the null checks. The catch rethrows with a bare Throw, which keeps the original
    ''' exception and its stack trace for the caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPesLogAuditInfo As PesLogAuditInfo)
        Try
            ValidaDadosNotNull(objPesLogAuditInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The body is empty, so both Delete overloads continue to the base call without extra checks.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Cod_PLog As Integer)
    End Sub

    ''' <summary>
    ''' Collects the name of each missing required field and throws once at the end, so a single
    ''' exception lists all of them. For example, a missing Origem_PLog and DtCad_PLog give campos
    ''' "Origem_PLog,DtCad_PLog,", trailing comma included. CodPes_PLog, CodProspect_PLog,
    ''' CodClgpd_Plog and Acao_PLog are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPesLogAuditInfo As PesLogAuditInfo)
        Dim campos As String = ""
        Try
            If objPesLogAuditInfo.Origem_PLog Is Nothing Then
                campos &= "Origem_PLog,"
            End If
            If objPesLogAuditInfo.UsrCad_PLog Is Nothing Then
                campos &= "UsrCad_PLog,"
            End If
            ' A DateTime can never be Nothing, so the date is compared with the value CDate
            ' returns for this midnight text. An exact match counts as a missing date.
            If Date.Compare(objPesLogAuditInfo.DtCad_PLog, CDate("#12:00:00 AM#")) = 0 Then
                campos &= "DtCad_PLog,"
            End If
            ' An empty campos means every checked field was present, and no exception is thrown.
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Info Operations"
    ''' <summary>
    ''' Validation runs first, so an info object that fails the checks leaves the recordset
    ''' unchanged.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPesLogAuditInfo As PesLogAuditInfo)
        Try
            ValidaDados(objPesLogAuditInfo)
            ' With rows loaded, FindByPrimaryKey searches them for the info's key. A match leaves
            ' the cursor on that row, and the assignments below overwrite it in place instead of
            ' adding a duplicate. EOF means no match, so a new row is appended. With nothing
            ' loaded, a new row is always added.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objPesLogAuditInfo)
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Cod_PLog is not copied. The key of a new row is left to the identity column, and a
            ' matched row keeps its own key.
            Me.Origem_PLog = objPesLogAuditInfo.Origem_PLog
            Me.UsrCad_PLog = objPesLogAuditInfo.UsrCad_PLog
            ' The three optional integer columns are copied only when the info holds a value.
            ' Otherwise the row column is marked null, so an unset field on the info becomes a
            ' database null.
            If objPesLogAuditInfo.IsColumnNull(objPesLogAuditInfo.ColumnNames().CodPes_PLog) Then
                MyBase.SetColumnNull(objPesLogAuditInfo.ColumnNames().CodPes_PLog)
            Else
                Me.CodPes_PLog = objPesLogAuditInfo.CodPes_PLog
            End If
            Me.DtCad_PLog = objPesLogAuditInfo.DtCad_PLog
            Me.Acao_PLog = objPesLogAuditInfo.Acao_PLog
            If objPesLogAuditInfo.IsColumnNull(objPesLogAuditInfo.ColumnNames().CodProspect_PLog) Then
                MyBase.SetColumnNull(objPesLogAuditInfo.ColumnNames().CodProspect_PLog)
            Else
                Me.CodProspect_PLog = objPesLogAuditInfo.CodProspect_PLog
            End If
            If objPesLogAuditInfo.IsColumnNull(objPesLogAuditInfo.ColumnNames().CodClgpd_Plog) Then
                MyBase.SetColumnNull(objPesLogAuditInfo.ColumnNames().CodClgpd_Plog)
            Else
                Me.CodClgpd_Plog = objPesLogAuditInfo.CodClgpd_Plog
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so invalid data never reaches the database. The
    ''' returned key is read from the info object after MyBase.Insert, so it is whatever Cod_PLog
    ''' holds at that point.
    ''' </summary>
    Public Overloads Function Insert(ByVal objPesLogAuditInfo As PesLogAuditInfo) As Integer
        Try
            ValidaDados(objPesLogAuditInfo)
            MyBase.Insert(objPesLogAuditInfo)
            Return objPesLogAuditInfo.Cod_PLog
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same required-field checks as Insert before the base update.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objPesLogAuditInfo As PesLogAuditInfo)
        Try
            ValidaDados(objPesLogAuditInfo)
            MyBase.Alter(objPesLogAuditInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a fresh info object whose only field set is Cod_PLog, then reuses the
    ''' overload that takes an info object.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Cod_PLog As Integer)
        Try
            ValidaDELETE(Cod_PLog)
            Dim objInfo As New PesLogAuditInfo()
            objInfo.Cod_PLog = Cod_PLog
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objPesLogAuditInfo As PesLogAuditInfo)
        Try
            ValidaDELETE(objPesLogAuditInfo.Cod_PLog)
            ' The base Delete removes the row from the database. The block below only keeps the
            ' loaded recordset in step.
            MyBase.Delete(objPesLogAuditInfo)
            ' With nothing loaded there is no local copy to drop, so the search is skipped.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor, so the search runs between
                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro and leaves the caller's
                ' cursor where they expect it.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A new info object holding only the key is used for the search, so the other
                ' fields of the caller's object play no part in finding the row.
                Dim objInfo As New PesLogAuditInfo()
                objInfo.Cod_PLog = objPesLogAuditInfo.Cod_PLog
                MyBase.FindByPrimaryKey(objInfo)
                ' EOF after the search means the row was not loaded locally, so there is nothing
                ' more to remove.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Drops the local copy of the row, which MyBase.Delete has already removed
                    ' from the table, then calls AcceptChanges for that same current row.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As PesLogAuditInfo
        Dim objInfo As New PesLogAuditInfo()
        ' The guard fails when EOF or BOF is true, which means there is no current row. In that
        ' case an empty info object is returned. When there is a current row it is copied.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            objInfo.Cod_PLog = Me.Cod_PLog
            objInfo.Origem_PLog = Me.Origem_PLog
            objInfo.UsrCad_PLog = Me.UsrCad_PLog
            ' The optional integer columns are copied only when non-null, so for a null column the
            ' info object keeps whatever value it was created with.
            If Not MyBase.IsColumnNull("CodPes_PLog") Then
                objInfo.CodPes_PLog = Me.CodPes_PLog
            End If
            objInfo.DtCad_PLog = Me.DtCad_PLog
            objInfo.Acao_PLog = Me.Acao_PLog
            If Not MyBase.IsColumnNull("CodProspect_PLog") Then
                objInfo.CodProspect_PLog = Me.CodProspect_PLog
            End If
            If Not MyBase.IsColumnNull("CodClgpd_Plog") Then
                objInfo.CodClgpd_Plog = Me.CodClgpd_Plog
            End If
        End If
        Return objInfo
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Shared factory for the ADODB parameters used by the commands, the where, aggregate and join
    ''' clauses, and the key lookup. Every property calls CriaADODBAParameter on each access, and
    ''' nothing is cached here.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Cod_PLog() As UAUADODB.Parameter
            Get
                ' Fixed-size types such as Int, DateTime and TinyInt are given a size of 0. Only
                ' the VarChar parameters carry a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_PLog", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_PLog() As UAUADODB.Parameter
            Get
                ' Origem_PLog is declared as VarChar with a length of 250.
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_PLog", SqlDbType.VarChar, 250)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_PLog() As UAUADODB.Parameter
            Get
                ' UsrCad_PLog is declared as VarChar with a length of 8.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_PLog", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_PLog() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_PLog", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtCad_PLog() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtCad_PLog", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Acao_PLog() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Acao_PLog", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodProspect_PLog() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodProspect_PLog", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodClgpd_Plog() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodClgpd_Plog", SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "Columns Enum"
    ''' <summary>
    ''' Instance form of the column names, returned by ColumnNamesCOM. Each property returns the
    ''' same text as the matching constant in ColumnNames, so any rename has to be made in both
    ''' classes and in the string literals of the column properties.
    ''' </summary>
    <ComClass()>
    Public Class PesLogAuditColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Cod_PLog() As String
            Get
                Return "Cod_PLog"
            End Get
        End Property

        Public ReadOnly Property Origem_PLog() As String
            Get
                Return "Origem_PLog"
            End Get
        End Property

        Public ReadOnly Property UsrCad_PLog() As String
            Get
                Return "UsrCad_PLog"
            End Get
        End Property

        Public ReadOnly Property CodPes_PLog() As String
            Get
                Return "CodPes_PLog"
            End Get
        End Property

        Public ReadOnly Property DtCad_PLog() As String
            Get
                Return "DtCad_PLog"
            End Get
        End Property

        Public ReadOnly Property Acao_PLog() As String
            Get
                Return "Acao_PLog"
            End Get
        End Property

        Public ReadOnly Property CodProspect_PLog() As String
            Get
                Return "CodProspect_PLog"
            End Get
        End Property

        Public ReadOnly Property CodClgpd_Plog() As String
            Get
                Return "CodClgpd_Plog"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constant column names used as keys by the where, aggregate and join clauses. Join lookups
    ''' match on these exact strings.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const Cod_PLog As String = "Cod_PLog"
        Public Const Origem_PLog As String = "Origem_PLog"
        Public Const UsrCad_PLog As String = "UsrCad_PLog"
        Public Const CodPes_PLog As String = "CodPes_PLog"
        Public Const DtCad_PLog As String = "DtCad_PLog"
        Public Const Acao_PLog As String = "Acao_PLog"
        Public Const CodProspect_PLog As String = "CodProspect_PLog"
        Public Const CodClgpd_Plog As String = "CodClgpd_Plog"
    End Class
#End Region

#Region "Fields Collection"
    ''' <summary>
    ''' One Field slot per column, read and written only through GetField by the column properties
    ''' above.
    ''' </summary>
    Private Class MyFields
        Public Property Cod_PLog As UAUADODB.Field
        Public Property Origem_PLog As UAUADODB.Field
        Public Property UsrCad_PLog As UAUADODB.Field
        Public Property CodPes_PLog As UAUADODB.Field
        Public Property DtCad_PLog As UAUADODB.Field
        Public Property Acao_PLog As UAUADODB.Field
        Public Property CodProspect_PLog As UAUADODB.Field
        Public Property CodClgpd_Plog As UAUADODB.Field
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Gives callers one where condition per column. The first read of a column creates and
    ''' registers the condition, and later reads return the same object until WhereClauseReset.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause. Its properties do the actual creation and registration of
        ''' conditions.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

	
            ''' <summary>
            ''' Each read builds a new Equal condition and registers it on the entity's Query under
            ''' QuerySource, so reading a property twice adds two conditions. The cached properties
            ''' of WhereClause are the way to get one condition per column.
            ''' </summary>
            Public ReadOnly Property Cod_PLog() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_PLog, Parameters.Cod_PLog, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_PLog() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_PLog, Parameters.Origem_PLog, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_PLog() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_PLog, Parameters.UsrCad_PLog, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_PLog() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_PLog, Parameters.CodPes_PLog, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCad_PLog() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCad_PLog, Parameters.DtCad_PLog, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_PLog() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Acao_PLog, Parameters.Acao_PLog, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodProspect_PLog() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProspect_PLog, Parameters.CodProspect_PLog, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodClgpd_Plog() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodClgpd_Plog, Parameters.CodClgpd_Plog, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Caches the first condition from TearOff, so repeated reads such as Where.Cod_PLog.Value
        ''' = ... followed by another read do not register a second condition.
        ''' </summary>
        Public ReadOnly Property Cod_PLog() As WhereParameter 
            Get
                If _Cod_PLog_W Is Nothing Then
                    _Cod_PLog_W = TearOff.Cod_PLog
                End If
                Return _Cod_PLog_W
            End Get
        End Property

        Public ReadOnly Property Origem_PLog() As WhereParameter 
            Get
                If _Origem_PLog_W Is Nothing Then
                    _Origem_PLog_W = TearOff.Origem_PLog
                End If
                Return _Origem_PLog_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_PLog() As WhereParameter 
            Get
                If _UsrCad_PLog_W Is Nothing Then
                    _UsrCad_PLog_W = TearOff.UsrCad_PLog
                End If
                Return _UsrCad_PLog_W
            End Get
        End Property

        Public ReadOnly Property CodPes_PLog() As WhereParameter 
            Get
                If _CodPes_PLog_W Is Nothing Then
                    _CodPes_PLog_W = TearOff.CodPes_PLog
                End If
                Return _CodPes_PLog_W
            End Get
        End Property

        Public ReadOnly Property DtCad_PLog() As WhereParameter 
            Get
                If _DtCad_PLog_W Is Nothing Then
                    _DtCad_PLog_W = TearOff.DtCad_PLog
                End If
                Return _DtCad_PLog_W
            End Get
        End Property

        Public ReadOnly Property Acao_PLog() As WhereParameter 
            Get
                If _Acao_PLog_W Is Nothing Then
                    _Acao_PLog_W = TearOff.Acao_PLog
                End If
                Return _Acao_PLog_W
            End Get
        End Property

        Public ReadOnly Property CodProspect_PLog() As WhereParameter 
            Get
                If _CodProspect_PLog_W Is Nothing Then
                    _CodProspect_PLog_W = TearOff.CodProspect_PLog
                End If
                Return _CodProspect_PLog_W
            End Get
        End Property

        Public ReadOnly Property CodClgpd_Plog() As WhereParameter 
            Get
                If _CodClgpd_Plog_W Is Nothing Then
                    _CodClgpd_Plog_W = TearOff.CodClgpd_Plog
                End If
                Return _CodClgpd_Plog_W
            End Get
        End Property

	Private _Cod_PLog_W As WhereParameter = Nothing
	Private _Origem_PLog_W As WhereParameter = Nothing
	Private _UsrCad_PLog_W As WhereParameter = Nothing
	Private _CodPes_PLog_W As WhereParameter = Nothing
	Private _DtCad_PLog_W As WhereParameter = Nothing
	Private _Acao_PLog_W As WhereParameter = Nothing
	Private _CodProspect_PLog_W As WhereParameter = Nothing
	Private _CodClgpd_Plog_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached conditions and flushes them from the Query together. Clearing only the
        ''' cache would leave old conditions in the query. Flushing only would leave cached objects
        ''' that the query no longer holds, and the next read would return one of those.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Cod_PLog_W = Nothing
        _Origem_PLog_W = Nothing
        _UsrCad_PLog_W = Nothing
        _CodPes_PLog_W = Nothing
        _DtCad_PLog_W = Nothing
        _Acao_PLog_W = Nothing
        _CodProspect_PLog_W = Nothing
        _CodClgpd_Plog_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
End Class	

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. The first read of a column creates and
    ''' registers one, and later reads return the cached object until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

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

#Region "AggregateParameter TearOff's"
		
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        ''' <summary>
        ''' Each read creates a new AggregateParameter and adds it to the Query. Unlike a where
        ''' condition, no table name is passed with it.
        ''' </summary>
        Public ReadOnly Property Cod_PLog() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_PLog, Parameters.Cod_PLog)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Origem_PLog() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_PLog, Parameters.Origem_PLog)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_PLog() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_PLog, Parameters.UsrCad_PLog)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodPes_PLog() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_PLog, Parameters.CodPes_PLog)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DtCad_PLog() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCad_PLog, Parameters.DtCad_PLog)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Acao_PLog() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Acao_PLog, Parameters.Acao_PLog)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodProspect_PLog() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProspect_PLog, Parameters.CodProspect_PLog)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodClgpd_Plog() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodClgpd_Plog, Parameters.CodClgpd_Plog)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            Private _clause as AggregateClause
		End Class
#End Region	

        ''' <summary>
        ''' Caches the first aggregate parameter from TearOff, so repeated reads do not add
        ''' duplicates to the Query.
        ''' </summary>
        Public ReadOnly Property Cod_PLog() As AggregateParameter 
            Get
                If _Cod_PLog_W Is Nothing Then
                    _Cod_PLog_W = TearOff.Cod_PLog
                End If
                Return _Cod_PLog_W
            End Get
        End Property

        Public ReadOnly Property Origem_PLog() As AggregateParameter 
            Get
                If _Origem_PLog_W Is Nothing Then
                    _Origem_PLog_W = TearOff.Origem_PLog
                End If
                Return _Origem_PLog_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_PLog() As AggregateParameter 
            Get
                If _UsrCad_PLog_W Is Nothing Then
                    _UsrCad_PLog_W = TearOff.UsrCad_PLog
                End If
                Return _UsrCad_PLog_W
            End Get
        End Property

        Public ReadOnly Property CodPes_PLog() As AggregateParameter 
            Get
                If _CodPes_PLog_W Is Nothing Then
                    _CodPes_PLog_W = TearOff.CodPes_PLog
                End If
                Return _CodPes_PLog_W
            End Get
        End Property

        Public ReadOnly Property DtCad_PLog() As AggregateParameter 
            Get
                If _DtCad_PLog_W Is Nothing Then
                    _DtCad_PLog_W = TearOff.DtCad_PLog
                End If
                Return _DtCad_PLog_W
            End Get
        End Property

        Public ReadOnly Property Acao_PLog() As AggregateParameter 
            Get
                If _Acao_PLog_W Is Nothing Then
                    _Acao_PLog_W = TearOff.Acao_PLog
                End If
                Return _Acao_PLog_W
            End Get
        End Property

        Public ReadOnly Property CodProspect_PLog() As AggregateParameter 
            Get
                If _CodProspect_PLog_W Is Nothing Then
                    _CodProspect_PLog_W = TearOff.CodProspect_PLog
                End If
                Return _CodProspect_PLog_W
            End Get
        End Property

        Public ReadOnly Property CodClgpd_Plog() As AggregateParameter 
            Get
                If _CodClgpd_Plog_W Is Nothing Then
                    _CodClgpd_Plog_W = TearOff.CodClgpd_Plog
                End If
                Return _CodClgpd_Plog_W
            End Get
        End Property

	Private _Cod_PLog_W As AggregateParameter = Nothing
	Private _Origem_PLog_W As AggregateParameter = Nothing
	Private _UsrCad_PLog_W As AggregateParameter = Nothing
	Private _CodPes_PLog_W As AggregateParameter = Nothing
	Private _DtCad_PLog_W As AggregateParameter = Nothing
	Private _Acao_PLog_W As AggregateParameter = Nothing
	Private _CodProspect_PLog_W As AggregateParameter = Nothing
	Private _CodClgpd_Plog_W As AggregateParameter = Nothing

        ''' <summary>
        ''' As in WhereClauseReset, the caches and the Query's aggregate list are cleared together
        ''' so the two stay consistent.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Cod_PLog_W = Nothing
        _Origem_PLog_W = Nothing
        _UsrCad_PLog_W = Nothing
        _CodPes_PLog_W = Nothing
        _DtCad_PLog_W = Nothing
        _Acao_PLog_W = Nothing
        _CodProspect_PLog_W = Nothing
        _CodClgpd_Plog_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
	End Class	

#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter, the stored state of a single join, and offers a condition per
    ''' column of this table plus AddJoinCondition for columns taken from another join.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

#Region "JoinClause TearOff's"

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
        ''' <summary>
        ''' Looks up the column name in the join's conditions first, so repeated reads, even through
        ''' a new JoinClause, return the same condition. A missing condition is created as Equal,
        ''' tied to the table name "PesLogAudit" and added to the join.
        ''' </summary>
        Public ReadOnly Property Cod_PLog() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If _clause.JoinConditions.ContainsKey(ColumnNames.Cod_PLog) Then
                    where = _clause.JoinConditions(ColumnNames.Cod_PLog)
                Else
                    where = New JoinCondition(ColumnNames.Cod_PLog, Parameters.Cod_PLog, "", WhereParameter.Operand.Equal, False, Nothing, "PesLogAudit")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Origem_PLog() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If _clause.JoinConditions.ContainsKey(ColumnNames.Origem_PLog) Then
                    where = _clause.JoinConditions(ColumnNames.Origem_PLog)
                Else
                    where = New JoinCondition(ColumnNames.Origem_PLog, Parameters.Origem_PLog, "", WhereParameter.Operand.Equal, False, Nothing, "PesLogAudit")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_PLog() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_PLog) Then
                    where = _clause.JoinConditions(ColumnNames.UsrCad_PLog)
                Else
                    where = New JoinCondition(ColumnNames.UsrCad_PLog, Parameters.UsrCad_PLog, "", WhereParameter.Operand.Equal, False, Nothing, "PesLogAudit")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property CodPes_PLog() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_PLog) Then
                    where = _clause.JoinConditions(ColumnNames.CodPes_PLog)
                Else
                    where = New JoinCondition(ColumnNames.CodPes_PLog, Parameters.CodPes_PLog, "", WhereParameter.Operand.Equal, False, Nothing, "PesLogAudit")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property DtCad_PLog() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If _clause.JoinConditions.ContainsKey(ColumnNames.DtCad_PLog) Then
                    where = _clause.JoinConditions(ColumnNames.DtCad_PLog)
                Else
                    where = New JoinCondition(ColumnNames.DtCad_PLog, Parameters.DtCad_PLog, "", WhereParameter.Operand.Equal, False, Nothing, "PesLogAudit")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Acao_PLog() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If _clause.JoinConditions.ContainsKey(ColumnNames.Acao_PLog) Then
                    where = _clause.JoinConditions(ColumnNames.Acao_PLog)
                Else
                    where = New JoinCondition(ColumnNames.Acao_PLog, Parameters.Acao_PLog, "", WhereParameter.Operand.Equal, False, Nothing, "PesLogAudit")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property CodProspect_PLog() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If _clause.JoinConditions.ContainsKey(ColumnNames.CodProspect_PLog) Then
                    where = _clause.JoinConditions(ColumnNames.CodProspect_PLog)
                Else
                    where = New JoinCondition(ColumnNames.CodProspect_PLog, Parameters.CodProspect_PLog, "", WhereParameter.Operand.Equal, False, Nothing, "PesLogAudit")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property CodClgpd_Plog() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If _clause.JoinConditions.ContainsKey(ColumnNames.CodClgpd_Plog) Then
                    where = _clause.JoinConditions(ColumnNames.CodClgpd_Plog)
                Else
                    where = New JoinCondition(ColumnNames.CodClgpd_Plog, Parameters.CodClgpd_Plog, "", WhereParameter.Operand.Equal, False, Nothing, "PesLogAudit")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property


            Private _clause as JoinParameter
		End Class
#End Region		

        ''' <summary>
        ''' The first read builds the tear-off on the wrapped JoinParameter, and later reads reuse
        ''' it.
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
		''' Caches the condition per JoinClause instance. Because the tear-off already reuses stored
		''' conditions, the cache saves only the dictionary lookup.
		''' </summary>
		Public ReadOnly Property Cod_PLog() As JoinCondition
			Get 
			If _Cod_PLog_J Is Nothing Then
					_Cod_PLog_J = TearOff.Cod_PLog
				End If
				Return _Cod_PLog_J
			End Get
		End Property

		Public ReadOnly Property Origem_PLog() As JoinCondition
			Get 
			If _Origem_PLog_J Is Nothing Then
					_Origem_PLog_J = TearOff.Origem_PLog
				End If
				Return _Origem_PLog_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_PLog() As JoinCondition
			Get 
			If _UsrCad_PLog_J Is Nothing Then
					_UsrCad_PLog_J = TearOff.UsrCad_PLog
				End If
				Return _UsrCad_PLog_J
			End Get
		End Property

		Public ReadOnly Property CodPes_PLog() As JoinCondition
			Get 
			If _CodPes_PLog_J Is Nothing Then
					_CodPes_PLog_J = TearOff.CodPes_PLog
				End If
				Return _CodPes_PLog_J
			End Get
		End Property

		Public ReadOnly Property DtCad_PLog() As JoinCondition
			Get 
			If _DtCad_PLog_J Is Nothing Then
					_DtCad_PLog_J = TearOff.DtCad_PLog
				End If
				Return _DtCad_PLog_J
			End Get
		End Property

		Public ReadOnly Property Acao_PLog() As JoinCondition
			Get 
			If _Acao_PLog_J Is Nothing Then
					_Acao_PLog_J = TearOff.Acao_PLog
				End If
				Return _Acao_PLog_J
			End Get
		End Property

		Public ReadOnly Property CodProspect_PLog() As JoinCondition
			Get 
			If _CodProspect_PLog_J Is Nothing Then
					_CodProspect_PLog_J = TearOff.CodProspect_PLog
				End If
				Return _CodProspect_PLog_J
			End Get
		End Property

		Public ReadOnly Property CodClgpd_Plog() As JoinCondition
			Get 
			If _CodClgpd_Plog_J Is Nothing Then
					_CodClgpd_Plog_J = TearOff.CodClgpd_Plog
				End If
				Return _CodClgpd_Plog_J
			End Get
		End Property

	Private _Cod_PLog_J As JoinCondition = Nothing
	Private _Origem_PLog_J As JoinCondition = Nothing
	Private _UsrCad_PLog_J As JoinCondition = Nothing
	Private _CodPes_PLog_J As JoinCondition = Nothing
	Private _DtCad_PLog_J As JoinCondition = Nothing
	Private _Acao_PLog_J As JoinCondition = Nothing
	Private _CodProspect_PLog_J As JoinCondition = Nothing
	Private _CodClgpd_Plog_J As JoinCondition = Nothing

		''' <summary>
		''' All state of the join lives in the JoinParameter passed in. This wrapper adds only the
		''' per-instance caches.
		''' </summary>
		Public Sub New(JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

	    ''' <summary>
	    ''' Forwards the column name to the JoinParameter, which collects the result columns taken
	    ''' from the joined table.
	    ''' </summary>
	    Public Sub AddResultColumn(ColumnName As String)
 	        Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	    End Sub   

        ''' <summary>
        ''' Forwards to the JoinParameter to empty its list of result columns from the joined table.
        ''' </summary>
        Public Sub ClearResultColumn()
 	        Me._joinparameter.ClearResultColumnFromJoinedTable()
	    End Sub   

        ''' <summary>
        ''' Removes every condition of this join, including those cached in the _J fields, and sets
        ''' those fields back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
                Me._joinparameter.JoinConditions.Clear()
                Me._Cod_PLog_J = Nothing
                Me._Origem_PLog_J = Nothing
                Me._UsrCad_PLog_J = Nothing
                Me._CodPes_PLog_J = Nothing
                Me._DtCad_PLog_J = Nothing
                Me._Acao_PLog_J = Nothing
                Me._CodProspect_PLog_J = Nothing
                Me._CodClgpd_Plog_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim FromField As string
            If FromJoinClause Is Nothing Then 
                FromField = ColumnParameter.Name.Replace("@","")
            Else
                FromField = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If
            Dim jcondition As JoinCondition
            ' Conditions are keyed by FromField, so a second call with the same field returns the
            ' first condition, and its Operand argument is not applied.
            If Not Me._joinparameter.JoinConditions.ContainsKey(FromField) Then
                jcondition = new JoinCondition(FromField, ColumnParameter, "", Operand, False, Nothing, Nothing)
	            Me._joinparameter.AddJoinCondition(jcondition)
            Else
                jcondition = Me._joinparameter.JoinConditions(FromField)
            End If
            Return jcondition
        End Function

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
	End Class	

#End Region	

#Region "Joins Proxy"
    ''' <summary>
    ''' The list of joins registered with the Query through Joins. The indexer below returns typed
    ''' JoinClause wrappers over the stored entries.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause on each access, so TearOff and the _J caches do not carry over
        ''' from one lookup to the next, though conditions stored in the JoinParameter do. An alias
        ''' that was never added returns Nothing, so check the result before use.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
