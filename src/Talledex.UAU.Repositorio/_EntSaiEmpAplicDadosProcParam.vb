' Maps the EntSaiEmpAplicDadosProcParam table onto the ADO recordset that SqlClientEntity holds.
' Loads run SQL text through LoadFromSql, and typed and string-form properties read and write the
' seven columns of the current row. The Get…Command overrides build the INSERT, UPDATE and DELETE
' commands that the base class asks for, with five columns acting as the key. The Info-based
' AddNew, Insert, Alter and Delete overloads check the two string columns for Nothing before
' passing work to the base. Where, Aggregate and Joins each create one helper per entity on first
' use, and those helpers push parameters and join conditions into the entity's Query, where they
' stay until the matching reset or flush.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Runtime.InteropServices

Public MustInherit Class _EntSaiEmpAplicDadosProcParam
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its slot, together with the
    ''' column name, to GetField.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Stays Nothing until Where is first read, and is then reused for the life of the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Stays Nothing until Aggregate is first read, and is then reused for the life of the entity.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Stays Nothing until Joins is first read. The first read also registers the proxy with the
    ''' Query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Private _columnNamesCom As EntSaiEmpAplicDadosProcParamColumnNames

    Public Sub New()
        ' QuerySource is the table name that every SQL string here uses. The Where helpers also
        ' pass it as the table of each where parameter.
        Me.QuerySource = "EntSaiEmpAplicDadosProcParam"
    End Sub

    ''' <summary>
    ''' This parameterless form adds a blank row. The Info overload further down adds a row only
    ''' when its key is not already in the view.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim lista As ListDictionary = Nothing
        ' The text has no placeholders, so the parameter list is passed as Nothing.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lista, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows that match all five key values. The list is filled in the order Empresa,
    ''' Banco, Conta, Num, EntSai. A declaration prefix built from that list comes first, then
    ''' "SELECT * FROM [EntSaiEmpAplicDadosProcParam] WHERE ", then the key condition from
    ''' GetWherePrimaryKey. The result is whatever LoadFromSql returns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Banco_esdpp As Short, ByVal Conta_esdpp As String, ByVal Empresa_esdpp As Short, ByVal EntSai_esdpp As Byte, ByVal Num_esdpp As Integer) As Boolean
        Dim lista As New ListDictionary()
        Dim strWhere As String = ""
        lista.Add(Parameters.Empresa_esdpp, Empresa_esdpp)
        lista.Add(Parameters.Banco_esdpp, Banco_esdpp)
        lista.Add(Parameters.Conta_esdpp, Conta_esdpp)
        lista.Add(Parameters.Num_esdpp, Num_esdpp)
        lista.Add(Parameters.EntSai_esdpp, EntSai_esdpp)
        ' The prefix comes from the same list that is later passed to LoadFromSql, so the
        ' declarations and the values stay in step.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(lista)
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' This assignment supplies the whole key condition. The concatenation above appended
        ' strWhere while it was still empty, so the condition only appears through the final
        ' strSql & strWhere.
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSql & strWhere, lista, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Creates the COM-visible name holder on first call and returns that same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As EntSaiEmpAplicDadosProcParamColumnNames
        If _columnNamesCom Is Nothing Then
            _columnNamesCom = New EntSaiEmpAplicDadosProcParamColumnNames()
        End If
        Return _columnNamesCom
    End Function

    ''' <summary>
    ''' The typed properties read and write whatever row the recordset is currently on. Loading,
    ''' Item, FindByPrimaryKey and GetInfoData depend on that position.
    ''' </summary>
    Public Overridable Property Empresa_esdpp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_esdpp, "Empresa_esdpp"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_esdpp, "Empresa_esdpp"), value)
        End Set
    End Property

    Public Overridable Property Banco_esdpp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Banco_esdpp, "Banco_esdpp"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Banco_esdpp, "Banco_esdpp"), value)
        End Set
    End Property

    ''' <summary>
    ''' The matching parameter sizes Conta_esdpp as VarChar(20) and Obra_esdpp as VarChar(5).
    ''' </summary>
    Public Overridable Property Conta_esdpp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Conta_esdpp, "Conta_esdpp"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Conta_esdpp, "Conta_esdpp"), value)
        End Set
    End Property

    Public Overridable Property Num_esdpp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_esdpp, "Num_esdpp"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_esdpp, "Num_esdpp"), value)
        End Set
    End Property

    Public Overridable Property EntSai_esdpp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.EntSai_esdpp, "EntSai_esdpp"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.EntSai_esdpp, "EntSai_esdpp"), value)
        End Set
    End Property

    Public Overridable Property Obra_esdpp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_esdpp, "Obra_esdpp"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_esdpp, "Obra_esdpp"), value)
        End Set
    End Property

    Public Overridable Property NumProc_esdpp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_esdpp, "NumProc_esdpp"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_esdpp, "NumProc_esdpp"), value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties expose each column as text, with an empty string standing for NULL in both
    ''' directions. For example, setting s_Empresa_esdpp to "" marks the column NULL, and reading it
    ''' back returns "".
    ''' </summary>
    Public Overridable Property s_Empresa_esdpp() As String
        Get
            If MyBase.IsColumnNull("Empresa_esdpp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_esdpp, "Empresa_esdpp"))
            End If
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column. A value of " " does not match and goes to the conversion.
            If String.Empty = value Then
                MyBase.SetColumnNull("Empresa_esdpp")
            Else
                ' Converts through SetShortAsString and writes through the typed setter, so both
                ' setters share one write path.
                Me.Empresa_esdpp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Banco_esdpp() As String
        Get
            If MyBase.IsColumnNull("Banco_esdpp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_esdpp, "Banco_esdpp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Banco_esdpp")
            Else
                ' Same pattern as s_Empresa_esdpp: non-empty text is converted and written through
                ' the typed Banco_esdpp setter.
                Me.Banco_esdpp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Conta_esdpp() As String
        Get
            If MyBase.IsColumnNull("Conta_esdpp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_esdpp, "Conta_esdpp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Conta_esdpp")
            Else
                ' For string columns the conversion goes through SetStringAsString before the
                ' typed setter stores the value.
                Me.Conta_esdpp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_esdpp() As String
        Get
            If MyBase.IsColumnNull("Num_esdpp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_esdpp, "Num_esdpp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Num_esdpp")
            Else
                Me.Num_esdpp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_EntSai_esdpp() As String
        Get
            If MyBase.IsColumnNull("EntSai_esdpp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.EntSai_esdpp, "EntSai_esdpp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("EntSai_esdpp")
            Else
                ' The byte column follows the same rule; only an empty string or Nothing produces
                ' NULL.
                Me.EntSai_esdpp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_esdpp() As String
        Get
            If MyBase.IsColumnNull("Obra_esdpp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_esdpp, "Obra_esdpp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Obra_esdpp")
            Else
                Me.Obra_esdpp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_esdpp() As String
        Get
            If MyBase.IsColumnNull("NumProc_esdpp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_esdpp, "NumProc_esdpp"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumProc_esdpp")
            Else
                ' Non-empty text becomes an Integer through SetIntegerAsString and is stored by
                ' the typed NumProc_esdpp setter.
                Me.NumProc_esdpp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the one WhereClause for this entity. Conditions added through it accumulate in the
    ''' Query until WhereClauseReset flushes them.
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
    ''' Returns the one AggregateClause for this entity. Parameters added through it accumulate in
    ''' the Query until AggregateClauseReset flushes them.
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
    ''' Builds a positional INSERT from the parameters that CreateParameters appends. Column names
    ''' are the parameter names with "@" removed, and each value is a "?" placeholder. Placeholders
    ''' bind by position, so the column order must stay the same as the parameter order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sbColunas As New StringBuilder()
        Dim sbValores As New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' CreateParameters always appends seven parameters. This gives
        ' "[Empresa_esdpp],…,[NumProc_esdpp]," and seven "?," entries, so neither builder is ever
        ' empty when it is trimmed below.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            sbColunas.Append("[")
            sbColunas.Append(param.Name.Replace("@", ""))
            sbColunas.Append("],")
            sbValores.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma. The result is INSERT INTO
        ' [EntSaiEmpAplicDadosProcParam]
        ' ([Empresa_esdpp],[Banco_esdpp],[Conta_esdpp],[Num_esdpp],[EntSai_esdpp],[Obra_esdpp],[NumProc_esdpp])
        ' VALUES (?,?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColunas.ToString(0, sbColunas.Length - 1), sbValores.ToString(0, sbValores.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert and leaves the SQL text to GetSQLUpdate in the
    ''' base class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the five key columns are appended, in the same order as in LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_esdpp)
        cmd.Parameters.Append(Parameters.Banco_esdpp)
        cmd.Parameters.Append(Parameters.Conta_esdpp)
        cmd.Parameters.Append(Parameters.Num_esdpp)
        cmd.Parameters.Append(Parameters.EntSai_esdpp)
        ' The declaration prefix is built from the command's own parameters and is written first.
        ' The DELETE statement is then appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Sets the single parameter order that both insert and update use: the five key columns first,
    ''' then Obra_esdpp and NumProc_esdpp. Any new column must be added here to reach both commands.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_esdpp)
        cmd.Parameters.Append(Parameters.Banco_esdpp)
        cmd.Parameters.Append(Parameters.Conta_esdpp)
        cmd.Parameters.Append(Parameters.Num_esdpp)
        cmd.Parameters.Append(Parameters.EntSai_esdpp)
        cmd.Parameters.Append(Parameters.Obra_esdpp)
        cmd.Parameters.Append(Parameters.NumProc_esdpp)
    End Sub

    ''' <summary>
    ''' Lists the five columns that identify a row. The same five appear in LoadByPrimaryKey,
    ''' GetDeleteCommand and the Delete overloads.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Banco_esdpp", "Conta_esdpp", "Empresa_esdpp", "EntSai_esdpp", "Num_esdpp"}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row. An index of zero or less goes to the first row. An
    ''' index of RowCount or more moves RowCount - 1 times from the first row and ends on the last
    ''' row. For example, with 3 rows, Item(2) makes two MoveNext calls and lands on the third row,
    ''' while Item(5) makes two calls and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' When RowCount is 0, an index of 0 or more also takes this branch. The loop below then
        ' runs from 0 to -2 and makes no MoveNext call.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Index - 1 is the last loop value, so the loop makes exactly Index moves from the
            ' first row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Creates the proxy on first read and hands it to Query.SetJoins once. Later reads return the
    ''' same registered proxy.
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

    ''' <summary>
    ''' Currently only the not-null check runs. Insert, Alter and the Info form of AddNew all call
    ''' this before anything reaches the base class.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEntSaiEmpAplicDadosProcParamInfo As EntSaiEmpAplicDadosProcParamInfo)
        Try
            ValidaDadosNotNull(objEntSaiEmpAplicDadosProcParamInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Banco_esdpp As Short, ByVal Conta_esdpp As String, ByVal Empresa_esdpp As Short, ByVal EntSai_esdpp As Byte, ByVal Num_esdpp As Integer)
    End Sub

    ''' <summary>
    ''' Only the two String columns are checked for Nothing. The names of the missing ones are
    ''' collected with a trailing comma; for example, both missing gives "Conta_esdpp,Obra_esdpp,".
    ''' The exception is then raised once with that list.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEntSaiEmpAplicDadosProcParamInfo As EntSaiEmpAplicDadosProcParamInfo)
        Dim strCampos As String = ""
        Try
            If objEntSaiEmpAplicDadosProcParamInfo.Conta_esdpp Is Nothing Then
                strCampos &= "Conta_esdpp,"
            End If
            If objEntSaiEmpAplicDadosProcParamInfo.Obra_esdpp Is Nothing Then
                strCampos &= "Obra_esdpp,"
            End If
            ' Throwing once after both checks reports every missing field together rather than
            ' stopping at the first.
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds or updates a row in the loaded set after validation. When rows are loaded,
    ''' FindByPrimaryKey is tried first, and a new row is added only if the view then sits at EOF.
    ''' Otherwise the assignments below overwrite whatever row the view is positioned on. With no
    ''' rows loaded, a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEntSaiEmpAplicDadosProcParamInfo As EntSaiEmpAplicDadosProcParamInfo)
        Try
            ValidaDados(objEntSaiEmpAplicDadosProcParamInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objEntSaiEmpAplicDadosProcParamInfo)
                ' EOF after the lookup is taken to mean that no loaded row has this key.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' All seven columns are written, key columns included, so a newly added row gets its
            ' full key before any save.
            Me.Empresa_esdpp = objEntSaiEmpAplicDadosProcParamInfo.Empresa_esdpp
            Me.Banco_esdpp = objEntSaiEmpAplicDadosProcParamInfo.Banco_esdpp
            Me.Conta_esdpp = objEntSaiEmpAplicDadosProcParamInfo.Conta_esdpp
            Me.Num_esdpp = objEntSaiEmpAplicDadosProcParamInfo.Num_esdpp
            Me.EntSai_esdpp = objEntSaiEmpAplicDadosProcParamInfo.EntSai_esdpp
            Me.Obra_esdpp = objEntSaiEmpAplicDadosProcParamInfo.Obra_esdpp
            Me.NumProc_esdpp = objEntSaiEmpAplicDadosProcParamInfo.NumProc_esdpp
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the two string columns, then hands the record to the base Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objEntSaiEmpAplicDadosProcParamInfo As EntSaiEmpAplicDadosProcParamInfo)
        Try
            ValidaDados(objEntSaiEmpAplicDadosProcParamInfo)
            MyBase.Insert(objEntSaiEmpAplicDadosProcParamInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same validation as Insert before handing the record to the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objEntSaiEmpAplicDadosProcParamInfo As EntSaiEmpAplicDadosProcParamInfo)
        Try
            ValidaDados(objEntSaiEmpAplicDadosProcParamInfo)
            MyBase.Alter(objEntSaiEmpAplicDadosProcParamInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a record from the five key values alone, leaving Obra_esdpp and NumProc_esdpp at
    ''' their defaults. It then uses the Info overload, so both delete paths share one
    ''' implementation.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Banco_esdpp As Short, ByVal Conta_esdpp As String, ByVal Empresa_esdpp As Short, ByVal EntSai_esdpp As Byte, ByVal Num_esdpp As Integer)
        Try
            ValidaDELETE(Banco_esdpp, Conta_esdpp, Empresa_esdpp, EntSai_esdpp, Num_esdpp)
            Dim objInfo As New EntSaiEmpAplicDadosProcParamInfo()
            objInfo.Empresa_esdpp = Empresa_esdpp
            objInfo.Banco_esdpp = Banco_esdpp
            objInfo.Conta_esdpp = Conta_esdpp
            objInfo.Num_esdpp = Num_esdpp
            objInfo.EntSai_esdpp = EntSai_esdpp
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same key from the loaded recordset so the
    ''' in-memory rows match. Position and filter are saved before the lookup and restored
    ''' afterwards.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objEntSaiEmpAplicDadosProcParamInfo As EntSaiEmpAplicDadosProcParamInfo)
        Try
            ValidaDELETE(objEntSaiEmpAplicDadosProcParamInfo.Banco_esdpp, objEntSaiEmpAplicDadosProcParamInfo.Conta_esdpp, objEntSaiEmpAplicDadosProcParamInfo.Empresa_esdpp, objEntSaiEmpAplicDadosProcParamInfo.EntSai_esdpp, objEntSaiEmpAplicDadosProcParamInfo.Num_esdpp)
            MyBase.Delete(objEntSaiEmpAplicDadosProcParamInfo)
            ' The in-memory step is skipped when nothing is loaded, because there is no row to
            ' remove.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor and may change the filter, so the state is
                ' stored here and restored after the row is removed.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh key-only record is used for the lookup, copying just the five key
                ' columns from the argument.
                Dim objChave As New EntSaiEmpAplicDadosProcParamInfo()
                objChave.Empresa_esdpp = objEntSaiEmpAplicDadosProcParamInfo.Empresa_esdpp
                objChave.Banco_esdpp = objEntSaiEmpAplicDadosProcParamInfo.Banco_esdpp
                objChave.Conta_esdpp = objEntSaiEmpAplicDadosProcParamInfo.Conta_esdpp
                objChave.Num_esdpp = objEntSaiEmpAplicDadosProcParamInfo.Num_esdpp
                objChave.EntSai_esdpp = objEntSaiEmpAplicDadosProcParamInfo.EntSai_esdpp
                MyBase.FindByPrimaryKey(objChave)
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Removes only the row the lookup landed on. AcceptChanges on that same row
                    ' then keeps it from being reported as a pending delete.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not the key was found, so the caller's position and filter come
                ' back in both cases.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new record. Fields are left at their default values when the
    ''' cursor is at EOF or BOF, which happens when there is no current row.
    ''' </summary>
    Public Function GetInfoData() As EntSaiEmpAplicDadosProcParamInfo
        Dim objInfo As New EntSaiEmpAplicDadosProcParamInfo()
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            objInfo.Empresa_esdpp = Me.Empresa_esdpp
            objInfo.Banco_esdpp = Me.Banco_esdpp
            objInfo.Conta_esdpp = Me.Conta_esdpp
            objInfo.Num_esdpp = Me.Num_esdpp
            objInfo.EntSai_esdpp = Me.EntSai_esdpp
            objInfo.Obra_esdpp = Me.Obra_esdpp
            objInfo.NumProc_esdpp = Me.NumProc_esdpp
        End If
        Return objInfo
    End Function

	''' <summary>
	''' Holds one ADO Field slot per column. These slots are only read or written through GetField
	''' in the typed properties above.
	''' </summary>
	Private Class MyFields
        Private _Empresa_esdpp As UAUADODB.Field
        Public Property Empresa_esdpp As UAUADODB.Field
            Get
                Return Me._Empresa_esdpp
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Empresa_esdpp = value
            End Set
        End Property
        Private _Banco_esdpp As UAUADODB.Field
        Public Property Banco_esdpp As UAUADODB.Field
            Get
                Return Me._Banco_esdpp
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Banco_esdpp = value
            End Set
        End Property
        Private _Conta_esdpp As UAUADODB.Field
        Public Property Conta_esdpp As UAUADODB.Field
            Get
                Return Me._Conta_esdpp
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Conta_esdpp = value
            End Set
        End Property
        Private _Num_esdpp As UAUADODB.Field
        Public Property Num_esdpp As UAUADODB.Field
            Get
                Return Me._Num_esdpp
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Num_esdpp = value
            End Set
        End Property
        Private _EntSai_esdpp As UAUADODB.Field
        Public Property EntSai_esdpp As UAUADODB.Field
            Get
                Return Me._EntSai_esdpp
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._EntSai_esdpp = value
            End Set
        End Property
        Private _Obra_esdpp As UAUADODB.Field
        Public Property Obra_esdpp As UAUADODB.Field
            Get
                Return Me._Obra_esdpp
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Obra_esdpp = value
            End Set
        End Property
        Private _NumProc_esdpp As UAUADODB.Field
        Public Property NumProc_esdpp As UAUADODB.Field
            Get
                Return Me._NumProc_esdpp
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumProc_esdpp = value
            End Set
        End Property
    End Class



    ''' <summary>
    ''' Gives COM callers the column names as read-only properties. The values are identical to the
    ''' ColumnNames constants below.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class EntSaiEmpAplicDadosProcParamColumnNames

        Public ReadOnly Property Empresa_esdpp() As String
            Get
                Return "Empresa_esdpp"
            End Get
        End Property
        Public ReadOnly Property Banco_esdpp() As String
            Get
                Return "Banco_esdpp"
            End Get
        End Property
        Public ReadOnly Property Conta_esdpp() As String
            Get
                Return "Conta_esdpp"
            End Get
        End Property
        Public ReadOnly Property Num_esdpp() As String
            Get
                Return "Num_esdpp"
            End Get
        End Property
        Public ReadOnly Property EntSai_esdpp() As String
            Get
                Return "EntSai_esdpp"
            End Get
        End Property
        Public ReadOnly Property Obra_esdpp() As String
            Get
                Return "Obra_esdpp"
            End Get
        End Property
        Public ReadOnly Property NumProc_esdpp() As String
            Get
                Return "NumProc_esdpp"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Gives .NET callers the column names as compile-time constants. The Where, Aggregate and Join
    ''' helpers use these as column and key names.
    ''' </summary>
    <ComVisibleAttribute(False)> _
	Public Class ColumnNames

        Public Const Empresa_esdpp As String = "Empresa_esdpp"
        Public Const Banco_esdpp As String = "Banco_esdpp"
        Public Const Conta_esdpp As String = "Conta_esdpp"
        Public Const Num_esdpp As String = "Num_esdpp"
        Public Const EntSai_esdpp As String = "EntSai_esdpp"
        Public Const Obra_esdpp As String = "Obra_esdpp"
        Public Const NumProc_esdpp As String = "NumProc_esdpp"

	End Class
    ''' <summary>
    ''' Every property read calls CriaADODBAParameter again with a name, a SqlDbType and a size.
    ''' Size 0 is passed for the fixed-width numeric types.
    ''' </summary>
    <ComVisibleAttribute(False)> _
	Public Class Parameters

        Public Shared ReadOnly Property Empresa_esdpp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_esdpp", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Banco_esdpp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_esdpp", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Conta_esdpp As UAUADODB.Parameter
            Get
                ' Size 20 for Conta_esdpp.
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_esdpp", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property Num_esdpp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_esdpp", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EntSai_esdpp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EntSai_esdpp", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_esdpp As UAUADODB.Parameter
            Get
                ' Size 5 for Obra_esdpp.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_esdpp", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumProc_esdpp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_esdpp", SqlDbType.Int, 0)
            End Get
        End Property

	End Class

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for this entity's query. Each column property is cached, so repeated
    ''' reads reuse one WhereParameter until WhereClauseReset clears the cache.
    ''' </summary>
    <ComVisibleAttribute(False)> _
	Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Creates the tear-off on first use and keeps it for this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
				
				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read here creates a new
		''' WhereParameter and adds it to the Query. Two reads of Conta_esdpp therefore register two
		''' conditions.
		''' </summary>
		<ComVisibleAttribute(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_esdpp() As WhereParameter
				Get
					' Each condition starts with the Equal operand and the column's parameter type
					' from Parameters.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_esdpp, Parameters.Empresa_esdpp, WhereParameter.Operand.Equal)
					' The entity's QuerySource is passed as the table for the condition.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_esdpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_esdpp, Parameters.Banco_esdpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_esdpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_esdpp, Parameters.Conta_esdpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_esdpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_esdpp, Parameters.Num_esdpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EntSai_esdpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EntSai_esdpp, Parameters.EntSai_esdpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_esdpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_esdpp, Parameters.Obra_esdpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_esdpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_esdpp, Parameters.NumProc_esdpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read creates and registers the parameter through TearOff. Later reads return
		''' the same object, so the Query gets it only once.
		''' </summary>
		Public ReadOnly Property Empresa_esdpp() As WhereParameter 
			Get
				If _Empresa_esdpp_W Is Nothing Then
					_Empresa_esdpp_W = TearOff.Empresa_esdpp
				End If
				Return _Empresa_esdpp_W
			End Get
		End Property

		Public ReadOnly Property Banco_esdpp() As WhereParameter 
			Get
				If _Banco_esdpp_W Is Nothing Then
					_Banco_esdpp_W = TearOff.Banco_esdpp
				End If
				Return _Banco_esdpp_W
			End Get
		End Property

		Public ReadOnly Property Conta_esdpp() As WhereParameter 
			Get
				If _Conta_esdpp_W Is Nothing Then
					_Conta_esdpp_W = TearOff.Conta_esdpp
				End If
				Return _Conta_esdpp_W
			End Get
		End Property

		Public ReadOnly Property Num_esdpp() As WhereParameter 
			Get
				If _Num_esdpp_W Is Nothing Then
					_Num_esdpp_W = TearOff.Num_esdpp
				End If
				Return _Num_esdpp_W
			End Get
		End Property

		Public ReadOnly Property EntSai_esdpp() As WhereParameter 
			Get
				If _EntSai_esdpp_W Is Nothing Then
					_EntSai_esdpp_W = TearOff.EntSai_esdpp
				End If
				Return _EntSai_esdpp_W
			End Get
		End Property

		Public ReadOnly Property Obra_esdpp() As WhereParameter 
			Get
				If _Obra_esdpp_W Is Nothing Then
					_Obra_esdpp_W = TearOff.Obra_esdpp
				End If
				Return _Obra_esdpp_W
			End Get
		End Property

		Public ReadOnly Property NumProc_esdpp() As WhereParameter 
			Get
				If _NumProc_esdpp_W Is Nothing Then
					_NumProc_esdpp_W = TearOff.NumProc_esdpp
				End If
				Return _NumProc_esdpp_W
			End Get
		End Property


		''' <summary>
		''' Clears all seven cached parameters and then flushes the Query's where list. Without both
		''' steps, a cached property would hand back a parameter the Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_esdpp_W = Nothing
			_Banco_esdpp_W = Nothing
			_Conta_esdpp_W = Nothing
			_Num_esdpp_W = Nothing
			_EntSai_esdpp_W = Nothing
			_Obra_esdpp_W = Nothing
			_NumProc_esdpp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _Empresa_esdpp_W As WhereParameter = Nothing
		Private _Banco_esdpp_W As WhereParameter = Nothing
		Private _Conta_esdpp_W As WhereParameter = Nothing
		Private _Num_esdpp_W As WhereParameter = Nothing
		Private _EntSai_esdpp_W As WhereParameter = Nothing
		Private _Obra_esdpp_W As WhereParameter = Nothing
		Private _NumProc_esdpp_W As WhereParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

    ''' <summary>
    ''' Works like WhereClause, but for aggregate parameters, which are added to the Query without a
    ''' table name.
    ''' </summary>
    <ComVisibleAttribute(False)> _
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
		<ComVisibleAttribute(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			''' <summary>
			''' Each read creates and adds a new AggregateParameter, so this path can register the
			''' same column more than once.
			''' </summary>
			Public ReadOnly Property Empresa_esdpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_esdpp, Parameters.Empresa_esdpp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Banco_esdpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_esdpp, Parameters.Banco_esdpp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Conta_esdpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_esdpp, Parameters.Conta_esdpp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Num_esdpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_esdpp, Parameters.Num_esdpp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property EntSai_esdpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EntSai_esdpp, Parameters.EntSai_esdpp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Obra_esdpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_esdpp, Parameters.Obra_esdpp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property NumProc_esdpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_esdpp, Parameters.NumProc_esdpp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached, so reading this property repeatedly adds the aggregate to the Query only once
		''' until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_esdpp() As AggregateParameter 
			Get
				If _Empresa_esdpp_W Is Nothing Then
					_Empresa_esdpp_W = TearOff.Empresa_esdpp
				End If
				Return _Empresa_esdpp_W
			End Get
		End Property

		Public ReadOnly Property Banco_esdpp() As AggregateParameter 
			Get
				If _Banco_esdpp_W Is Nothing Then
					_Banco_esdpp_W = TearOff.Banco_esdpp
				End If
				Return _Banco_esdpp_W
			End Get
		End Property

		Public ReadOnly Property Conta_esdpp() As AggregateParameter 
			Get
				If _Conta_esdpp_W Is Nothing Then
					_Conta_esdpp_W = TearOff.Conta_esdpp
				End If
				Return _Conta_esdpp_W
			End Get
		End Property

		Public ReadOnly Property Num_esdpp() As AggregateParameter 
			Get
				If _Num_esdpp_W Is Nothing Then
					_Num_esdpp_W = TearOff.Num_esdpp
				End If
				Return _Num_esdpp_W
			End Get
		End Property

		Public ReadOnly Property EntSai_esdpp() As AggregateParameter 
			Get
				If _EntSai_esdpp_W Is Nothing Then
					_EntSai_esdpp_W = TearOff.EntSai_esdpp
				End If
				Return _EntSai_esdpp_W
			End Get
		End Property

		Public ReadOnly Property Obra_esdpp() As AggregateParameter 
			Get
				If _Obra_esdpp_W Is Nothing Then
					_Obra_esdpp_W = TearOff.Obra_esdpp
				End If
				Return _Obra_esdpp_W
			End Get
		End Property

		Public ReadOnly Property NumProc_esdpp() As AggregateParameter 
			Get
				If _NumProc_esdpp_W Is Nothing Then
					_NumProc_esdpp_W = TearOff.NumProc_esdpp
				End If
				Return _NumProc_esdpp_W
			End Get
		End Property


		''' <summary>
		''' Nulls the cached aggregate parameters and then flushes them from the Query, so later
		''' reads register fresh ones.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_esdpp_W = Nothing
		_Banco_esdpp_W = Nothing
		_Conta_esdpp_W = Nothing
		_Num_esdpp_W = Nothing
		_EntSai_esdpp_W = Nothing
		_Obra_esdpp_W = Nothing
		_NumProc_esdpp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Empresa_esdpp_W As AggregateParameter = Nothing
		Private _Banco_esdpp_W As AggregateParameter = Nothing
		Private _Conta_esdpp_W As AggregateParameter = Nothing
		Private _Num_esdpp_W As AggregateParameter = Nothing
		Private _EntSai_esdpp_W As AggregateParameter = Nothing
		Private _Obra_esdpp_W As AggregateParameter = Nothing
		Private _NumProc_esdpp_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
#End Region	

#Region "Where Clause Add"
	''' <summary>
	''' Wraps one JoinParameter from the proxy. It adds result columns and join conditions to that
	''' parameter, keyed by column name.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off works directly on the wrapped JoinParameter, not on this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

			''' <summary>
			''' Passes the column name straight to the JoinParameter. This method and the one below
			''' involve no local state.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and clears the cached properties, so the next
        ''' property read creates a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_esdpp_J = Nothing
            _Banco_esdpp_J = Nothing
            _Conta_esdpp_J = Nothing
            _Num_esdpp_J = Nothing
            _EntSai_esdpp_J = Nothing
            _Obra_esdpp_J = Nothing
            _NumProc_esdpp_J = Nothing
        End Sub
        ''' <summary>
        ''' Returns an existing condition with the same key or adds a new one. When FromJoinClause
        ''' is Nothing, the key is the bare column name; for example, Parameters.Conta_esdpp gives
        ''' "Conta_esdpp". When it is not Nothing, the key is qualified by that clause's alias; for
        ''' example, alias B gives "[B].[Conta_esdpp]". An existing key is returned unchanged, so
        ''' the Operand passed on a later call is not applied to it.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim strcol As String
            If FromJoinClause Is Nothing Then
                ' The bare-name key is the same one the tear-off uses. A condition added here can
                ' therefore be returned by the Conta_esdpp property, and the reverse also holds.
                strcol = ColumnParameter.Name.Replace("@", "")
            Else
                strcol = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            Dim jc As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(strcol) Then
                jc = Me._joinparameter.JoinConditions(strcol)
            Else
                ' Unlike the tear-off, this passes Nothing as the last argument instead of the
                ' table name.
                jc = New JoinCondition(strcol, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        ''' <summary>
        ''' The cache lasts only as long as this JoinClause instance. The underlying condition stays
        ''' in the JoinParameter and is found again through its key.
        ''' </summary>
        Public ReadOnly Property Empresa_esdpp() As JoinCondition
            Get
                If _Empresa_esdpp_J Is Nothing Then
                    _Empresa_esdpp_J = TearOff.Empresa_esdpp
                End If
                Return _Empresa_esdpp_J
            End Get
        End Property

        Public ReadOnly Property Banco_esdpp() As JoinCondition
            Get
                If _Banco_esdpp_J Is Nothing Then
                    _Banco_esdpp_J = TearOff.Banco_esdpp
                End If
                Return _Banco_esdpp_J
            End Get
        End Property

        Public ReadOnly Property Conta_esdpp() As JoinCondition
            Get
                If _Conta_esdpp_J Is Nothing Then
                    _Conta_esdpp_J = TearOff.Conta_esdpp
                End If
                Return _Conta_esdpp_J
            End Get
        End Property

        Public ReadOnly Property Num_esdpp() As JoinCondition
            Get
                If _Num_esdpp_J Is Nothing Then
                    _Num_esdpp_J = TearOff.Num_esdpp
                End If
                Return _Num_esdpp_J
            End Get
        End Property

        Public ReadOnly Property EntSai_esdpp() As JoinCondition
            Get
                If _EntSai_esdpp_J Is Nothing Then
                    _EntSai_esdpp_J = TearOff.EntSai_esdpp
                End If
                Return _EntSai_esdpp_J
            End Get
        End Property

        Public ReadOnly Property Obra_esdpp() As JoinCondition
            Get
                If _Obra_esdpp_J Is Nothing Then
                    _Obra_esdpp_J = TearOff.Obra_esdpp
                End If
                Return _Obra_esdpp_J
            End Get
        End Property

        Public ReadOnly Property NumProc_esdpp() As JoinCondition
            Get
                If _NumProc_esdpp_J Is Nothing Then
                    _NumProc_esdpp_J = TearOff.NumProc_esdpp
                End If
                Return _NumProc_esdpp_J
            End Get
        End Property

		''' <summary>
		''' Each property looks up its bare column name in JoinConditions and creates the condition
		''' only when it is absent. Repeated reads never add duplicates.
		''' </summary>
		<ComVisibleAttribute(False)> _
		Public Class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

				Public ReadOnly Property Empresa_esdpp() As JoinCondition
					Get				
						Dim joinCond As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_esdpp) Then              			
							joinCond = Me._clause.JoinConditions(ColumnNames.Empresa_esdpp)   
						Else
							' New conditions use the Equal operand and carry
							' "EntSaiEmpAplicDadosProcParam" as their final argument.
							joinCond = New JoinCondition(ColumnNames.Empresa_esdpp, Parameters.Empresa_esdpp, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicDadosProcParam")
							Me._clause.AddJoinCondition(joinCond)
						End If
						
						Return joinCond						
					End Get
				End Property

				Public ReadOnly Property Banco_esdpp() As JoinCondition
					Get				
						Dim joinCond As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_esdpp) Then              			
							joinCond = Me._clause.JoinConditions(ColumnNames.Banco_esdpp)   
						Else
							joinCond = New JoinCondition(ColumnNames.Banco_esdpp, Parameters.Banco_esdpp, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicDadosProcParam")
							Me._clause.AddJoinCondition(joinCond)
						End If
						
						Return joinCond						
					End Get
				End Property

				Public ReadOnly Property Conta_esdpp() As JoinCondition
					Get				
						Dim joinCond As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Conta_esdpp) Then              			
							joinCond = Me._clause.JoinConditions(ColumnNames.Conta_esdpp)   
						Else
							joinCond = New JoinCondition(ColumnNames.Conta_esdpp, Parameters.Conta_esdpp, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicDadosProcParam")
							Me._clause.AddJoinCondition(joinCond)
						End If
						
						Return joinCond						
					End Get
				End Property

				Public ReadOnly Property Num_esdpp() As JoinCondition
					Get				
						Dim joinCond As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_esdpp) Then              			
							joinCond = Me._clause.JoinConditions(ColumnNames.Num_esdpp)   
						Else
							joinCond = New JoinCondition(ColumnNames.Num_esdpp, Parameters.Num_esdpp, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicDadosProcParam")
							Me._clause.AddJoinCondition(joinCond)
						End If
						
						Return joinCond						
					End Get
				End Property

				Public ReadOnly Property EntSai_esdpp() As JoinCondition
					Get				
						Dim joinCond As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.EntSai_esdpp) Then              			
							joinCond = Me._clause.JoinConditions(ColumnNames.EntSai_esdpp)   
						Else
							joinCond = New JoinCondition(ColumnNames.EntSai_esdpp, Parameters.EntSai_esdpp, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicDadosProcParam")
							Me._clause.AddJoinCondition(joinCond)
						End If
						
						Return joinCond						
					End Get
				End Property

				Public ReadOnly Property Obra_esdpp() As JoinCondition
					Get				
						Dim joinCond As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_esdpp) Then              			
							joinCond = Me._clause.JoinConditions(ColumnNames.Obra_esdpp)   
						Else
							joinCond = New JoinCondition(ColumnNames.Obra_esdpp, Parameters.Obra_esdpp, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicDadosProcParam")
							Me._clause.AddJoinCondition(joinCond)
						End If
						
						Return joinCond						
					End Get
				End Property

				Public ReadOnly Property NumProc_esdpp() As JoinCondition
					Get				
						Dim joinCond As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_esdpp) Then              			
							joinCond = Me._clause.JoinConditions(ColumnNames.NumProc_esdpp)   
						Else
							joinCond = New JoinCondition(ColumnNames.NumProc_esdpp, Parameters.NumProc_esdpp, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicDadosProcParam")
							Me._clause.AddJoinCondition(joinCond)
						End If
						
						Return joinCond						
					End Get
				End Property

			Private _clause as JoinParameter
		End Class

		Private _Empresa_esdpp_J As JoinCondition = Nothing
		Private _Banco_esdpp_J As JoinCondition = Nothing
		Private _Conta_esdpp_J As JoinCondition = Nothing
		Private _Num_esdpp_J As JoinCondition = Nothing
		Private _EntSai_esdpp_J As JoinCondition = Nothing
		Private _Obra_esdpp_J As JoinCondition = Nothing
		Private _NumProc_esdpp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

	''' <summary>
	''' A join list whose indexer wraps the stored JoinParameter in a JoinClause.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing when the alias is not in the list, so callers must check before use.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' A new JoinClause is built on every lookup. Its cached properties do not
					' carry over between lookups, but the conditions themselves are kept in the
					' shared JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region

End Class
