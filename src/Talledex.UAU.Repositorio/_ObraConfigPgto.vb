' Maps rows of the ObraConfigPgto table onto the SqlClientEntity base: typed and string properties
' read and write the current row's columns, and the base class runs the INSERT, UPDATE and DELETE
' commands that the Get*Command overrides build from one shared parameter list. Callers pass
' ObraConfigPgtoInfo objects into AddNew, Insert, Alter and Delete, which validate them first, and
' read the current row back out through GetInfoData. The key is Banco_ocp, Empresa_ocp and
' Obra_ocp. The nested WhereClause, AggregateClause and JoinClause builders register their
' parameters with the base Query object, so their properties change the next query as a side
' effect of being read.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


''' <summary>
''' Entity for one table whose key is three columns, two SmallInt and one VarChar(5); the nested
''' classes supply parameter factories, column-name constants and query builders bound to this
''' table.
''' </summary>
Public MustInherit Class _ObraConfigPgto
    Inherits UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' QuerySource feeds every SQL statement built here and every where parameter registered by
    ''' WhereClause, so it is set before any other member can run.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ObraConfigPgto"
    End Sub

    ''' <summary>
    ''' Adds a blank row by forwarding to the base; the overload taking an info object below fills
    ''' the row and can reuse an existing one.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table; no parameters are needed, so Nothing is passed as the
    ''' parameter dictionary.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row matching the three key values; the arguments are added to the dictionary in
    ''' the order Empresa, Obra, Banco, the same order GetDeleteCommand appends them.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Banco_ocp As Short, ByVal Empresa_ocp As Short, ByVal Obra_ocp As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

        parameters.Add(_ObraConfigPgto.Parameters.Empresa_ocp, Empresa_ocp)
        parameters.Add(_ObraConfigPgto.Parameters.Obra_ocp, Obra_ocp)
        parameters.Add(_ObraConfigPgto.Parameters.Banco_ocp, Banco_ocp)

        ' The text returned by CriaDeclaracaoParametros for these three parameters is placed
        ' before the SELECT, so the key condition below runs after it in the same batch.
        Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wherePrimaryKey is still empty here, so this text ends right after the WHERE keyword;
        ' the condition itself is concatenated in the Return below.
        sql += "SELECT * FROM [" + Me.QuerySource _
        + "] WHERE " + wherePrimaryKey


        ' The key condition comes from the base class, which works from the column names that
        ' GetPrimaryKeyFields returns.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cached by ColumnNamesCOM so that every call returns the same object.
    ''' </summary>
    Private m_ObraConfigPgtoColumnNamesCOM As _ObraConfigPgto.ObraConfigPgtoColumnNames

    ''' <summary>
    ''' COM callers get column names through this instance, because the ColumnNames class of
    ''' constants is marked ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As _ObraConfigPgto.ObraConfigPgtoColumnNames
        If Me.m_ObraConfigPgtoColumnNamesCOM Is Nothing Then
            Me.m_ObraConfigPgtoColumnNamesCOM = New _ObraConfigPgto.ObraConfigPgtoColumnNames()
        End If

        Return Me.m_ObraConfigPgtoColumnNamesCOM
    End Function

    ''' <summary>
    ''' Each typed property passes its MyFields slot and its column name to GetField, and passes the
    ''' result to the matching base Get/Set helper for the column's type.
    ''' </summary>
    Public Overridable Property Empresa_ocp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_ocp, ColumnNames.Empresa_ocp))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_ocp, ColumnNames.Empresa_ocp), value)
        End Set
    End Property

    Public Overridable Property Obra_ocp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_ocp, ColumnNames.Obra_ocp))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_ocp, ColumnNames.Obra_ocp), value)
        End Set
    End Property

    Public Overridable Property Banco_ocp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_ocp, ColumnNames.Banco_ocp))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Banco_ocp, ColumnNames.Banco_ocp), value)
        End Set
    End Property

    Public Overridable Property TipoEmissaoPadrao_ocp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipoEmissaoPadrao_ocp, ColumnNames.TipoEmissaoPadrao_ocp))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipoEmissaoPadrao_ocp, ColumnNames.TipoEmissaoPadrao_ocp), value)
        End Set
    End Property

    Public Overridable Property UsrCad_ocp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_ocp, ColumnNames.UsrCad_ocp))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_ocp, ColumnNames.UsrCad_ocp), value)
        End Set
    End Property

    Public Overridable Property DataCad_ocp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_ocp, ColumnNames.DataCad_ocp))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_ocp, ColumnNames.DataCad_ocp), value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties map a null column to String.Empty and back; any other string is converted
    ''' by the base helper and stored through the typed property, so both paths share a single
    ''' setter.
    ''' </summary>
    Public Overridable Property s_Empresa_ocp As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_ocp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_ocp, ColumnNames.Empresa_ocp))
            End If
        End Get
        Set(ByVal value As String)
            ' Only an exact empty string clears the column; a value such as " " goes to
            ' SetShortAsString for conversion instead.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_ocp)
            Else
                Me.Empresa_ocp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_ocp As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_ocp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_ocp, ColumnNames.Obra_ocp))
            End If
        End Get
        Set(ByVal value As String)
            ' An empty string stores a database null here, not an empty VarChar, so Obra_ocp set
            ' this way reads back as null.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obra_ocp)
            Else
                Me.Obra_ocp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Banco_ocp As String
        Get
            If Me.IsColumnNull(ColumnNames.Banco_ocp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Banco_ocp, ColumnNames.Banco_ocp))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Banco_ocp)
            Else
                Me.Banco_ocp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoEmissaoPadrao_ocp As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoEmissaoPadrao_ocp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoEmissaoPadrao_ocp, ColumnNames.TipoEmissaoPadrao_ocp))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoEmissaoPadrao_ocp)
            Else
                Me.TipoEmissaoPadrao_ocp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_ocp As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_ocp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_ocp, ColumnNames.UsrCad_ocp))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_ocp)
            Else
                Me.UsrCad_ocp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date travels as text through GetDateTimeAsString and SetDateTimeAsString, so the base
    ''' helpers decide the text format that is read and accepted.
    ''' </summary>
    Public Overridable Property s_DataCad_ocp As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_ocp) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_ocp, ColumnNames.DataCad_ocp))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_ocp)
            Else
                Me.DataCad_ocp = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on first use of Where and kept, so the cached WhereParameter objects inside it
    ''' survive between reads.
    ''' </summary>
    Private _whereClause As _ObraConfigPgto.WhereClause = Nothing

    ''' <summary>
    ''' Reading a column property of the returned clause adds an equality condition to the base
    ''' Query the first time it is read; WhereClauseReset undoes that.
    ''' </summary>
    Public ReadOnly Property Where() As _ObraConfigPgto.WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New _ObraConfigPgto.WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lazy pattern as _whereClause, for aggregate parameters.
    ''' </summary>
    Private _aggregateClause As _ObraConfigPgto.AggregateClause = Nothing

    Public ReadOnly Property Aggregate() As _ObraConfigPgto.AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _ObraConfigPgto.AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property


    ''' <summary>
    ''' Produces INSERT INTO [ObraConfigPgto] ([Empresa_ocp],[Obra_ocp],...,[DataCad_ocp]) VALUES
    ''' (?,?,?,?,?,?), one column and one placeholder per parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim columns As New System.Text.StringBuilder()
        Dim values As New System.Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The "?" placeholders are positional, so the order CreateParameters appends the
        ' parameters in is also the order values are bound to columns.
        Me.CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters

            columns.Append("[")
            ' Parameter names carry an "@" prefix; removing it turns "@Banco_ocp" into the column
            ' name Banco_ocp.
            columns.Append(p.Name.Replace("@", ""))
            columns.Append("],")

            values.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list; this relies on
        ' CreateParameters always appending its six parameters, since an empty list would give a
        ' length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same six parameters as the insert; the SET and WHERE text comes from GetSQLUpdate
    ''' in the base class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, so the delete binds nothing but key values.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim columns As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_ObraConfigPgto.Parameters.Empresa_ocp)
        cmd.Parameters.Append(_ObraConfigPgto.Parameters.Obra_ocp)
        cmd.Parameters.Append(_ObraConfigPgto.Parameters.Banco_ocp)

        ' CommandText is first set to the declaration text for the key parameters, and the DELETE
        ' statement is appended to it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The single list of all six columns shared by the insert and update commands; a new column
    ''' has to be added here and in Parameters, ColumnNames and MyFields.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_ObraConfigPgto.Parameters.Empresa_ocp)
        cmd.Parameters.Append(_ObraConfigPgto.Parameters.Obra_ocp)
        cmd.Parameters.Append(_ObraConfigPgto.Parameters.Banco_ocp)
        cmd.Parameters.Append(_ObraConfigPgto.Parameters.TipoEmissaoPadrao_ocp)
        cmd.Parameters.Append(_ObraConfigPgto.Parameters.UsrCad_ocp)
        cmd.Parameters.Append(_ObraConfigPgto.Parameters.DataCad_ocp)

    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' New String(2) gives upper bound 2, that is, three elements; this order, Banco, Empresa,
        ' Obra, differs from the order used when the key parameters are appended.
        Return New String(2) {"Banco_ocp", "Empresa_ocp", "Obra_ocp"}
    End Function

    ''' <summary>
    ''' Positions the cursor by stepping from the first row. Index 2 rewinds and calls MoveNext
    ''' twice, landing on the third row. Zero or a negative index leaves the cursor on the first
    ''' row. An index of RowCount or more moves to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim j As Integer
        ' Stepping RowCount - 1 times from the first row leaves the cursor on the last row.
        If Index >= MyBase.RowCount Then
            Me.Rewind()
            ' With RowCount 0 or 1 the range 0 to -2 or 0 to -1 is empty, so only Rewind runs.
            For j = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' Index 1 runs the loop once with j = 0, leaving the cursor on the second row.
                For j = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Created and handed to Query.SetJoins only once, on the first read of Joins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins As JoinsProxy
        Get

            ' SetJoins runs only inside this branch, so the base Query is bound to the one proxy
            ' instance that all later reads return.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' The only check made is the not-null check; Insert, Alter and AddNew all call this before
    ''' touching data, and Throw with no argument passes the original exception up unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objObraConfigPgtoInfo As ObraConfigPgtoInfo)
        Try
            ' Chama a funcao que valida se tem campos nulos

            ValidaDadosNotNull(objObraConfigPgtoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Banco_ocp As Short, ByVal Empresa_ocp As Short, ByVal Obra_ocp As String)
    End Sub

    ''' <summary>
    ''' Collects the name of each missing required field into a comma-terminated list, for example
    ''' "Obra_ocp,UsrCad_ocp,", and throws one exception for all of them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objObraConfigPgtoInfo As ObraConfigPgtoInfo)
        Dim strCamposNulos As String

        strCamposNulos = ""

        Try

            ' The test is only for Nothing, so an empty Obra_ocp string passes.
            If objObraConfigPgtoInfo.Obra_ocp Is Nothing Then
                strCamposNulos = strCamposNulos + "Obra_ocp" + ","
            End If

            If objObraConfigPgtoInfo.UsrCad_ocp Is Nothing Then
                strCamposNulos = strCamposNulos + "UsrCad_ocp" + ","
            End If

            If objObraConfigPgtoInfo.DataCad_ocp = "#12:00:00 AM#" Then
                strCamposNulos = strCamposNulos + "DataCad_ocp" + ","
            End If

            ' ExceptionValoresInvalidos gets an empty first argument and the list of field names
            ' as the second.
            If strCamposNulos <> "" Then Throw New ExceptionValoresInvalidos("", strCamposNulos)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills a row from the info object, reusing a loaded row with the same key rather than adding
    ''' a duplicate.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objObraConfigPgtoInfo As ObraConfigPgtoInfo)
        Try

            ValidaDados(objObraConfigPgtoInfo)

            ' With no rows loaded the lookup is skipped and a new row is always added.
            If MyBase.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objObraConfigPgtoInfo)

                ' When the lookup does not end at EOF, no row is added and the assignments below
                ' write onto the row the view is positioned on.
                If Me.DefaultView.EOF Then MyBase.AddNew()

            Else

                MyBase.AddNew()

            End If


            Me.Empresa_ocp = objObraConfigPgtoInfo.Empresa_ocp
            Me.Obra_ocp = objObraConfigPgtoInfo.Obra_ocp
            Me.Banco_ocp = objObraConfigPgtoInfo.Banco_ocp

            ' TipoEmissaoPadrao_ocp is the only column copied under a null check, so a null in the
            ' info object stays null in the row instead of going through the typed setter.
            If objObraConfigPgtoInfo.IsColumnNull(objObraConfigPgtoInfo.ColumnNames().TipoEmissaoPadrao_ocp) Then

                Me.SetColumnNull(objObraConfigPgtoInfo.ColumnNames().TipoEmissaoPadrao_ocp)

            Else
                Me.TipoEmissaoPadrao_ocp = objObraConfigPgtoInfo.TipoEmissaoPadrao_ocp

            End If

            Me.UsrCad_ocp = objObraConfigPgtoInfo.UsrCad_ocp
            Me.DataCad_ocp = objObraConfigPgtoInfo.DataCad_ocp

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an info object with missing fields throws before MyBase.Insert is
    ''' reached.
    ''' </summary>
    Public Sub Insert(ByVal objObraConfigPgtoInfo As ObraConfigPgtoInfo)
        Try
            ' CHAMA FUNCAO QUE VALIDA OS DADOS 
            ValidaDados(objObraConfigPgtoInfo)
            ' INSERE OS DADOS 
            MyBase.Insert(objObraConfigPgtoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validation, then the base Alter with the whole info object.
    ''' </summary>
    Public Sub Alter(ByVal objObraConfigPgtoInfo As ObraConfigPgtoInfo)
        Try
            ' CHAMA FUNCAO QUE VALIDA OS DADOS 
            ValidaDados(objObraConfigPgtoInfo)
            MyBase.Alter(objObraConfigPgtoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the three key values and passes it to the overload below,
    ''' which needs nothing else.
    ''' </summary>
    Public Sub Delete(ByVal Banco_ocp As Short, ByVal Empresa_ocp As Short, ByVal Obra_ocp As String)
        Try

            ValidaDELETE(Banco_ocp, Empresa_ocp, Obra_ocp)

            Dim objObraConfigPgtoInfo As ObraConfigPgtoInfo
            objObraConfigPgtoInfo = New ObraConfigPgtoInfo
            objObraConfigPgtoInfo.Empresa_ocp = Empresa_ocp
            objObraConfigPgtoInfo.Obra_ocp = Obra_ocp

            objObraConfigPgtoInfo.Banco_ocp = Banco_ocp

            Delete(objObraConfigPgtoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row through the base class, then removes the same row from the rows loaded in
    ''' this instance so they match the table.
    ''' </summary>
    Public Sub Delete(ByVal objObraConfigPgtoInfo As ObraConfigPgtoInfo)
        Dim objCaObraTemp As ObraConfigPgto = New ObraConfigPgto()
        Try

            ValidaDELETE(objObraConfigPgtoInfo.Banco_ocp, objObraConfigPgtoInfo.Empresa_ocp, objObraConfigPgtoInfo.Obra_ocp)

            ' The base delete runs first; the local removal below is attempted only if this call
            ' returns without throwing.
            MyBase.Delete(objObraConfigPgtoInfo)

            ' With no rows loaded there is nothing to remove locally, and the position and filter
            ' are left as they are.
            If MyBase.RowCount <> 0 Then

                ' The lookup below moves the cursor and can change the filter, so both are saved
                ' here and restored once the row is removed.
                MyBase.ArmazenarPosicaoEFiltro()

                ' The lookup is given a fresh info object carrying only the key columns.
                Dim objObraConfigPgto As New ObraConfigPgtoInfo

                objObraConfigPgto.Empresa_ocp = objObraConfigPgtoInfo.Empresa_ocp
                objObraConfigPgto.Obra_ocp = objObraConfigPgtoInfo.Obra_ocp

                objObraConfigPgto.Banco_ocp = objObraConfigPgtoInfo.Banco_ocp

                MyBase.FindByPrimaryKey(objObraConfigPgto)

                If Not Me.DefaultView.EOF Then

                    Me.DefaultView.Delete()
                    ' Only the deleted current row is accepted, so pending changes on other rows
                    ' are kept.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object; the caller gets a separate object, not a view
    ''' of this row.
    ''' </summary>
    Public Function GetInfoData() As ObraConfigPgtoInfo

        Dim objObraConfigPgtoInfo As New ObraConfigPgtoInfo

        ' The condition is false when EOF or BOF is true, that is, when there is no current
        ' row. In that case a blank info object is returned.
        If Not Me.DefaultView.EOF AndAlso (Not Me.DefaultView.BOF) Then

            objObraConfigPgtoInfo.Empresa_ocp = Me.Empresa_ocp
            objObraConfigPgtoInfo.Obra_ocp = Me.Obra_ocp

            objObraConfigPgtoInfo.Banco_ocp = Me.Banco_ocp

            ' A null TipoEmissaoPadrao_ocp is left unset on the info object, matching the null
            ' check used when AddNew copies it back.
            If Not Me.IsColumnNull(ColumnNames.TipoEmissaoPadrao_ocp) Then
                objObraConfigPgtoInfo.TipoEmissaoPadrao_ocp = Me.TipoEmissaoPadrao_ocp

            End If

            objObraConfigPgtoInfo.UsrCad_ocp = Me.UsrCad_ocp
            objObraConfigPgtoInfo.DataCad_ocp = Me.DataCad_ocp


        End If

        Return objObraConfigPgtoInfo

    End Function

    ''' <summary>
    ''' Each property returns a new ADO parameter on every read, so every command gets its own
    ''' parameter instances to bind.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_ocp As UAUADODB.Parameter
            Get
                ' Size 0 is passed for fixed-size types such as SmallInt and DateTime; the VarChar
                ' parameters pass 5, 20 and 8.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_ocp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_ocp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_ocp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_ocp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Banco_ocp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoEmissaoPadrao_ocp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoEmissaoPadrao_ocp", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ocp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_ocp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ocp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_ocp", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Instance-property copy of the ColumnNames constants, built so that COM can see it through
    ''' ColumnNamesCOM.
    ''' </summary>
    <ComClass()>
    Public Class ObraConfigPgtoColumnNames

        Public ReadOnly Property Empresa_ocp As String
            Get
                Return "Empresa_ocp"
            End Get
        End Property

        Public ReadOnly Property Obra_ocp As String
            Get
                Return "Obra_ocp"
            End Get
        End Property

        Public ReadOnly Property Banco_ocp As String
            Get
                Return "Banco_ocp"
            End Get
        End Property

        Public ReadOnly Property TipoEmissaoPadrao_ocp As String
            Get
                Return "TipoEmissaoPadrao_ocp"
            End Get
        End Property

        Public ReadOnly Property UsrCad_ocp As String
            Get
                Return "UsrCad_ocp"
            End Get
        End Property

        Public ReadOnly Property DataCad_ocp As String
            Get
                Return "DataCad_ocp"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time names used by the typed properties, by the null checks and as keys for where,
    ''' aggregate and join parameters.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const Empresa_ocp As String = "Empresa_ocp"
        Public Const Obra_ocp As String = "Obra_ocp"
        Public Const Banco_ocp As String = "Banco_ocp"
        Public Const TipoEmissaoPadrao_ocp As String = "TipoEmissaoPadrao_ocp"
        Public Const UsrCad_ocp As String = "UsrCad_ocp"
        Public Const DataCad_ocp As String = "DataCad_ocp"
    End Class

    ''' <summary>
    ''' One Field slot per column, passed to GetField together with the column's name.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_ocp As UAUADODB.Field
        Public Property Obra_ocp As UAUADODB.Field
        Public Property Banco_ocp As UAUADODB.Field
        Public Property TipoEmissaoPadrao_ocp As UAUADODB.Field
        Public Property UsrCad_ocp As UAUADODB.Field
        Public Property DataCad_ocp As UAUADODB.Field
    End Class


    Private fields As New MyFields()


    ''' <summary>
    ''' Builds equality conditions on this table's columns and adds them to the owning entity's
    ''' Query.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once; the clause's cached properties go through it, while its own properties
        ''' register a new parameter on every read.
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


        Private _Empresa_ocp_W As WhereParameter = Nothing
        ''' <summary>
        ''' The first read registers the parameter through TearOff and caches it, so reading it
        ''' again returns the same object and adds nothing more.
        ''' </summary>
        Public ReadOnly Property Empresa_ocp As WhereParameter
            Get
                If _Empresa_ocp_W Is Nothing Then
                    _Empresa_ocp_W = TearOff.Empresa_ocp
                End If
                Return _Empresa_ocp_W
            End Get
        End Property
        Private _Obra_ocp_W As WhereParameter = Nothing
        Public ReadOnly Property Obra_ocp As WhereParameter
            Get
                If _Obra_ocp_W Is Nothing Then
                    _Obra_ocp_W = TearOff.Obra_ocp
                End If
                Return _Obra_ocp_W
            End Get
        End Property
        Private _Banco_ocp_W As WhereParameter = Nothing
        Public ReadOnly Property Banco_ocp As WhereParameter
            Get
                If _Banco_ocp_W Is Nothing Then
                    _Banco_ocp_W = TearOff.Banco_ocp
                End If
                Return _Banco_ocp_W
            End Get
        End Property
        Private _TipoEmissaoPadrao_ocp_W As WhereParameter = Nothing
        Public ReadOnly Property TipoEmissaoPadrao_ocp As WhereParameter
            Get
                If _TipoEmissaoPadrao_ocp_W Is Nothing Then
                    _TipoEmissaoPadrao_ocp_W = TearOff.TipoEmissaoPadrao_ocp
                End If
                Return _TipoEmissaoPadrao_ocp_W
            End Get
        End Property
        Private _UsrCad_ocp_W As WhereParameter = Nothing
        Public ReadOnly Property UsrCad_ocp As WhereParameter
            Get
                If _UsrCad_ocp_W Is Nothing Then
                    _UsrCad_ocp_W = TearOff.UsrCad_ocp
                End If
                Return _UsrCad_ocp_W
            End Get
        End Property
        Private _DataCad_ocp_W As WhereParameter = Nothing
        Public ReadOnly Property DataCad_ocp As WhereParameter
            Get
                If _DataCad_ocp_W Is Nothing Then
                    _DataCad_ocp_W = TearOff.DataCad_ocp
                End If
                Return _DataCad_ocp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's where list together; flushing
        ''' without clearing would leave cached objects the Query no longer holds, and clearing
        ''' without flushing would keep the old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_ocp_W = Nothing
            _Obra_ocp_W = Nothing
            _Banco_ocp_W = Nothing
            _TipoEmissaoPadrao_ocp_W = Nothing
            _UsrCad_ocp_W = Nothing
            _DataCad_ocp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Private to WhereClause but reachable from the nested TearOffWhereParameter, which reads
        ''' it through _clause.
        ''' </summary>
        Private _entity As BusinessEntity

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read makes a new WhereParameter and adds it to the Query under this entity's
            ''' QuerySource, so reading it twice adds two conditions.
            ''' </summary>
            Public ReadOnly Property Empresa_ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ocp, Parameters.Empresa_ocp, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ocp, Parameters.Obra_ocp, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_ocp, Parameters.Banco_ocp, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEmissaoPadrao_ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoEmissaoPadrao_ocp, Parameters.TipoEmissaoPadrao_ocp, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ocp, Parameters.UsrCad_ocp, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ocp, Parameters.DataCad_ocp, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Link back to the clause, used only to reach its entity and that entity's Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class
    End Class

    ''' <summary>
    ''' Aggregate counterpart of WhereClause with the same caching and reset rules; its parameters
    ''' go to AddAggregateParameter without a table name.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause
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
        ''' Cached by the property below so the aggregate for this column is registered only once
        ''' until AggregateClauseReset runs.
        ''' </summary>
        Private _Empresa_ocp_W As AggregateParameter = Nothing
        Public ReadOnly Property Empresa_ocp As AggregateParameter
            Get
                If _Empresa_ocp_W Is Nothing Then
                    _Empresa_ocp_W = TearOff.Empresa_ocp
                End If
                Return _Empresa_ocp_W
            End Get
        End Property
        Private _Obra_ocp_W As AggregateParameter = Nothing
        Public ReadOnly Property Obra_ocp As AggregateParameter
            Get
                If _Obra_ocp_W Is Nothing Then
                    _Obra_ocp_W = TearOff.Obra_ocp
                End If
                Return _Obra_ocp_W
            End Get
        End Property
        Private _Banco_ocp_W As AggregateParameter = Nothing
        Public ReadOnly Property Banco_ocp As AggregateParameter
            Get
                If _Banco_ocp_W Is Nothing Then
                    _Banco_ocp_W = TearOff.Banco_ocp
                End If
                Return _Banco_ocp_W
            End Get
        End Property
        Private _TipoEmissaoPadrao_ocp_W As AggregateParameter = Nothing
        Public ReadOnly Property TipoEmissaoPadrao_ocp As AggregateParameter
            Get
                If _TipoEmissaoPadrao_ocp_W Is Nothing Then
                    _TipoEmissaoPadrao_ocp_W = TearOff.TipoEmissaoPadrao_ocp
                End If
                Return _TipoEmissaoPadrao_ocp_W
            End Get
        End Property
        Private _UsrCad_ocp_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_ocp As AggregateParameter
            Get
                If _UsrCad_ocp_W Is Nothing Then
                    _UsrCad_ocp_W = TearOff.UsrCad_ocp
                End If
                Return _UsrCad_ocp_W
            End Get
        End Property
        Private _DataCad_ocp_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_ocp As AggregateParameter
            Get
                If _DataCad_ocp_W Is Nothing Then
                    _DataCad_ocp_W = TearOff.DataCad_ocp
                End If
                Return _DataCad_ocp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's aggregate list together, for the
        ''' same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_ocp_W = Nothing
            _Obra_ocp_W = Nothing
            _Banco_ocp_W = Nothing
            _TipoEmissaoPadrao_ocp_W = Nothing
            _UsrCad_ocp_W = Nothing
            _DataCad_ocp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Like the where tear-off, every read creates and registers a new aggregate parameter.
            ''' </summary>
            Public ReadOnly Property Empresa_ocp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ocp, Parameters.Empresa_ocp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ocp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ocp, Parameters.Obra_ocp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_ocp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_ocp, Parameters.Banco_ocp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEmissaoPadrao_ocp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoEmissaoPadrao_ocp, Parameters.TipoEmissaoPadrao_ocp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ocp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ocp, Parameters.UsrCad_ocp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ocp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ocp, Parameters.DataCad_ocp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins collection and builds join conditions stored in its
    ''' JoinConditions dictionary.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause; JoinsProxy makes a new JoinClause on each lookup, so this
        ''' cache lasts only as long as that wrapper.
        ''' </summary>
        Public Shadows ReadOnly Property TearOff As TearOffJoinParameter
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
        ''' Clears the dictionary and the cached conditions together, so that the properties create
        ''' new conditions instead of returning ones no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_ocp_J = Nothing
            _Obra_ocp_J = Nothing
            _Banco_ocp_J = Nothing
            _TipoEmissaoPadrao_ocp_J = Nothing
            _UsrCad_ocp_J = Nothing
            _DataCad_ocp_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column, creating it only when absent; the lookup key is the
        ''' column name built below.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equals) As JoinCondition

            Dim ConditionColumnName As String
            If FromJoinClause Is Nothing Then
                ' Without a source clause the bare column name is used, for example "@Banco_ocp"
                ' becomes "Banco_ocp".
                ConditionColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose alias is "O", "@Banco_ocp" becomes "[O].[Banco_ocp]".
                ConditionColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim result As JoinCondition
            If _joinparameter.JoinConditions.ContainsKey(ConditionColumnName) Then
                ' An existing condition is returned as it is, so the Operand passed on a repeated
                ' call is ignored.
                result = _joinparameter.JoinConditions.Item(ConditionColumnName)
            Else
                result = New JoinCondition(ConditionColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(result)
            End If
            Return result
        End Function

        ''' <summary>
        ''' Caches what TearOff returns; since the tear-off looks the name up in the dictionary, a
        ''' new JoinClause over the same JoinParameter gets the same condition back.
        ''' </summary>
        Public ReadOnly Property Empresa_ocp() As JoinCondition
            Get
                If _Empresa_ocp_J Is Nothing Then
                    _Empresa_ocp_J = TearOff.Empresa_ocp
                End If

                Return _Empresa_ocp_J
            End Get
        End Property

        Public ReadOnly Property Obra_ocp() As JoinCondition
            Get
                If _Obra_ocp_J Is Nothing Then
                    _Obra_ocp_J = TearOff.Obra_ocp
                End If

                Return _Obra_ocp_J
            End Get
        End Property

        Public ReadOnly Property Banco_ocp() As JoinCondition
            Get
                If _Banco_ocp_J Is Nothing Then
                    _Banco_ocp_J = TearOff.Banco_ocp
                End If

                Return _Banco_ocp_J
            End Get
        End Property

        Public ReadOnly Property TipoEmissaoPadrao_ocp() As JoinCondition
            Get
                If _TipoEmissaoPadrao_ocp_J Is Nothing Then
                    _TipoEmissaoPadrao_ocp_J = TearOff.TipoEmissaoPadrao_ocp
                End If

                Return _TipoEmissaoPadrao_ocp_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_ocp() As JoinCondition
            Get
                If _UsrCad_ocp_J Is Nothing Then
                    _UsrCad_ocp_J = TearOff.UsrCad_ocp
                End If

                Return _UsrCad_ocp_J
            End Get
        End Property

        Public ReadOnly Property DataCad_ocp() As JoinCondition
            Get
                If _DataCad_ocp_J Is Nothing Then
                    _DataCad_ocp_J = TearOff.DataCad_ocp
                End If

                Return _DataCad_ocp_J
            End Get
        End Property

        ''' <summary>
        ''' Looks up or creates conditions keyed by the bare column names from ColumnNames, tagging
        ''' new ones with the table name "ObraConfigPgto".
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ocp() As JoinCondition
                Get
                    ' Looking the name up first means repeated reads, even through different
                    ' JoinClause wrappers, never add a second condition for the same column.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ocp) Then
                        Return _clause.JoinConditions(ColumnNames.Empresa_ocp)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_ocp, Parameters.Empresa_ocp, "", WhereParameter.Operand.Equals, False, Nothing, "ObraConfigPgto")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Obra_ocp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_ocp) Then
                        Return _clause.JoinConditions(ColumnNames.Obra_ocp)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Obra_ocp, Parameters.Obra_ocp, "", WhereParameter.Operand.Equals, False, Nothing, "ObraConfigPgto")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Banco_ocp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Banco_ocp) Then
                        Return _clause.JoinConditions(ColumnNames.Banco_ocp)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Banco_ocp, Parameters.Banco_ocp, "", WhereParameter.Operand.Equals, False, Nothing, "ObraConfigPgto")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoEmissaoPadrao_ocp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoEmissaoPadrao_ocp) Then
                        Return _clause.JoinConditions(ColumnNames.TipoEmissaoPadrao_ocp)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoEmissaoPadrao_ocp, Parameters.TipoEmissaoPadrao_ocp, "", WhereParameter.Operand.Equals, False, Nothing, "ObraConfigPgto")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrCad_ocp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ocp) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_ocp)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_ocp, Parameters.UsrCad_ocp, "", WhereParameter.Operand.Equals, False, Nothing, "ObraConfigPgto")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCad_ocp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ocp) Then
                        Return _clause.JoinConditions(ColumnNames.DataCad_ocp)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_ocp, Parameters.DataCad_ocp, "", WhereParameter.Operand.Equals, False, Nothing, "ObraConfigPgto")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The shared JoinParameter whose dictionary holds the conditions; JoinClause keeps the
            ''' same object in _joinparameter.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Condition caches that ClearJoinConditions resets to Nothing together with the
        ''' dictionary.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        Private _Empresa_ocp_J As JoinCondition = Nothing
        Private _Obra_ocp_J As JoinCondition = Nothing
        Private _Banco_ocp_J As JoinCondition = Nothing
        Private _TipoEmissaoPadrao_ocp_J As JoinCondition = Nothing
        Private _UsrCad_ocp_J As JoinCondition = Nothing
        Private _DataCad_ocp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' Returns the join for an alias wrapped in JoinClause, or Nothing when the alias is not in the
    ''' list.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' A new JoinClause is made on every lookup; only the conditions stored in the
                ' underlying JoinParameter carry over between lookups.
                Return If(MyBase.Contains(JoinedAlias), New JoinClause(MyBase.Item(JoinedAlias)), Nothing)
            End Get
        End Property
    End Class

End Class
