' Maps the rows of the VendasBloqManut table, whose key is the three columns Empresa_vbloq,
' Obra_vbloq and Num_Vbloq, onto an entity that keeps a recordset and moves a cursor over it,
' built on SqlClientEntity. The typed properties read and write the current row through GetField,
' and the s_ string properties add a rule that an empty string stands for null. The methods that
' take a VendasBloqManutInfo validate it and then pass it to the base class. The base class gets
' its SQL from the GetInsertCommand, GetUpdateCommand and GetDeleteCommand overrides, which take
' their parameters from the shared Parameters factory. Where, Aggregate and Joins each build their
' helper object on first use and register conditions in MyBase.Query as their properties are read,
' so reading one of those properties changes the next query.
Option Explicit On
Option Strict On

Imports System.Collections.Specialized
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so only a derived class can be created; Delete below creates one of type
''' VendasBloqManut.
''' </summary>
Public MustInherit Class _VendasBloqManut
    Inherits SqlClientEntity


    ''' <summary>
    ''' Holds one Field slot per column. Each property access passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As New MyFields()

    Public Sub New()
        ' Every SQL text built in this class, and every where parameter registered here, uses this
        ' table name.
        Me.QuerySource = "VendasBloqManut"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The overload below, which takes an info object, adds validation,
    ''' a duplicate-key check and copying of the fields.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        ' With parameters set to Nothing, this runs a plain text SELECT of every column with no
        ' filter.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds a parameter declaration prefix from the three key values, puts it in front of a
    ''' SELECT, and appends the base class's primary-key WHERE text before loading.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal Empresa_vbloq As Short, ByVal Num_Vbloq As Integer, ByVal Obra_vbloq As String) As Boolean


        Dim parameters As New ListDictionary()
        Dim wherePrimaryKey As String = ""

        Dim columnParameters As String = ""

        parameters.Add(_VendasBloqManut.Parameters.Empresa_vbloq, Empresa_vbloq)
        parameters.Add(_VendasBloqManut.Parameters.Obra_vbloq, Obra_vbloq)
        parameters.Add(_VendasBloqManut.Parameters.Num_Vbloq, Num_Vbloq)

        ' The text this returns is derived from the dictionary above and is placed before the
        ' SELECT, so the key values reach the query as parameters rather than as literals.
        columnParameters = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wherePrimaryKey is still empty here, so this line ends at "WHERE ". The condition itself
        ' is appended only in the LoadFromSql call below.
        Dim sqlByPrimaryKey As String = columnParameters + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        ' The WHERE text comes from the base class. It is joined to sqlByPrimaryKey in the return
        ' statement.
        wherePrimaryKey = GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlByPrimaryKey + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
    End Function

    Private avr As VendasBloqManutColumnNames

    ''' <summary>
    ''' Creates one VendasBloqManutColumnNames on first call and returns that same instance on every
    ''' later call. That class is marked ComClass, so COM callers can read the column names as
    ''' properties instead of constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As VendasBloqManutColumnNames
        If avr Is Nothing Then
            avr = New VendasBloqManutColumnNames()
        End If
        Return avr
    End Function


    ''' <summary>
    ''' Empresa_vbloq: null = False, primary_key = True, auto_increment = False, Type = SmallInt, Size = 0, Default = 
    ''' </summary>
    Public Overridable Property Empresa_vbloq() As Short
        Get
            ' GetField takes both the cached Field slot and the column name, and GetShort reads
            ' the current row's value as a Short.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vbloq, ColumnNames.Empresa_vbloq))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.Empresa_vbloq, ColumnNames.Empresa_vbloq), value)
        End Set
    End Property

    ''' <summary>
    ''' Obra_vbloq: null = False, primary_key = True, auto_increment = False, Type = VarChar, Size = 5, Default = 
    ''' </summary>
    Public Overridable Property Obra_vbloq() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_vbloq, ColumnNames.Obra_vbloq))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Obra_vbloq, ColumnNames.Obra_vbloq), value)
        End Set
    End Property

    ''' <summary>
    ''' Num_Vbloq: null = False, primary_key = True, auto_increment = False, Type = Int, Size = 0, Default = 
    ''' </summary>
    Public Overridable Property Num_Vbloq() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_Vbloq, ColumnNames.Num_Vbloq))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Num_Vbloq, ColumnNames.Num_Vbloq), value)
        End Set
    End Property

    ''' <summary>
    ''' UsrCad_vbloq: null = False, primary_key = False, auto_increment = False, Type = VarChar, Size = 8, Default = 
    ''' </summary>
    Public Overridable Property UsrCad_vbloq() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_vbloq, ColumnNames.UsrCad_vbloq))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.UsrCad_vbloq, ColumnNames.UsrCad_vbloq), value)
        End Set
    End Property

    ''' <summary>
    ''' DataCad_vbloq: null = True, primary_key = False, auto_increment = False, Type = DateTime, Size = 0, Default = 
    ''' </summary>
    Public Overridable Property DataCad_vbloq() As System.DateTime
        Get
            ' This column allows nulls. Callers that may meet a null should read s_DataCad_vbloq
            ' or check IsColumnNull first.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_vbloq, ColumnNames.DataCad_vbloq))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_vbloq, ColumnNames.DataCad_vbloq), value)
        End Set
    End Property


    Public Overridable Property s_Empresa_vbloq() As String
        Get
            ' A null column reads as String.Empty; otherwise the base class turns the Short into
            ' text.
            Return If(IsColumnNull(ColumnNames.Empresa_vbloq), String.Empty, MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vbloq, ColumnNames.Empresa_vbloq)))
        End Get
        Set
            ' In Visual Basic, comparing a string with "=" treats Nothing as equal to
            ' String.Empty, so both "" and Nothing set the column to null. Any other text, for
            ' example "12", is converted by SetShortAsString and stored through the typed
            ' property.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_vbloq)
            Else
                Empresa_vbloq = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_vbloq() As String
        Get
            ' Same pattern for the VarChar(5) key column: a null column gives String.Empty, and an
            ' empty string written back makes it null again.
            Return If(IsColumnNull(ColumnNames.Obra_vbloq), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vbloq, ColumnNames.Obra_vbloq)))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obra_vbloq)
            Else
                Obra_vbloq = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_Vbloq() As String
        Get
            Return If(IsColumnNull(ColumnNames.Num_Vbloq), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Vbloq, ColumnNames.Num_Vbloq)))
        End Get
        Set
            ' "" or Nothing makes the column null; text such as "42" becomes the Integer 42
            ' through SetIntegerAsString.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_Vbloq)
            Else
                Num_Vbloq = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_vbloq() As String
        Get
            Return If(IsColumnNull(ColumnNames.UsrCad_vbloq), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_vbloq, ColumnNames.UsrCad_vbloq)))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_vbloq)
            Else
                UsrCad_vbloq = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_vbloq() As String
        Get
            ' Returns the date as text by way of GetDateTimeAsString, or String.Empty when the
            ' column is null.
            Return If(IsColumnNull(ColumnNames.DataCad_vbloq), String.Empty, MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_vbloq, ColumnNames.DataCad_vbloq)))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_vbloq)
            Else
                ' Any non-empty text is parsed by SetDateTimeAsString before it is stored. What
                ' happens on text that is not a date depends on that base method.
                DataCad_vbloq = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Lazily creates a single WhereClause bound to this entity, so conditions added through it
    ''' build up in this entity's Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If (_whereClause Is Nothing) Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Lazily creates a single AggregateClause for this entity, in the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If (_aggregateClause Is Nothing) Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds an INSERT whose column list and "?" placeholders both come from the parameters that
    ''' CreateParameters appends, so the two lists always have the same length and order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command


        Dim cmd As Command = New CommandClass()
        Dim columnNames, values As StringBuilder
        columnNames = New StringBuilder()
        values = New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each param As Parameter In cmd.Parameters
            ' Removing "@" from a parameter name gives the column name. For example, "@Obra_vbloq"
            ' becomes "[Obra_vbloq],". This relies on every parameter being named "@" followed by
            ' its column name.
            columnNames.Append("[" + param.Name.Replace("@", "") + "],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma, giving for example "INSERT INTO
        ' [VendasBloqManut]
        ' ([Empresa_vbloq],[Obra_vbloq],[Num_Vbloq],[UsrCad_vbloq],[DataCad_vbloq]) VALUES
        ' (?,?,?,?,?)". CreateParameters always appends five parameters, so neither builder is
        ' empty when it is trimmed.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, columnNames.ToString(0, columnNames.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' The base class builds the UPDATE text from the same five-parameter collection used for
        ' INSERT.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Builds a DELETE that binds only the three key parameters, with the parameter declaration
    ''' prefix first and the base class's primary-key condition after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strSQL As StringBuilder = New StringBuilder()

        Dim cmdParams As Command = New CommandClass()

        cmdParams.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmdParams.Parameters.Append(_VendasBloqManut.Parameters.Empresa_vbloq)
        cmdParams.Parameters.Append(_VendasBloqManut.Parameters.Obra_vbloq)
        cmdParams.Parameters.Append(_VendasBloqManut.Parameters.Num_Vbloq)

        cmdParams.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdParams)

        ' The "&=" appends the DELETE statement after the declaration text already set on the
        ' command.
        cmdParams.CommandText &= "DELETE FROM [" + QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmdParams
    End Function

    ''' <summary>
    ''' The order of these calls fixes the column order of the INSERT text and the order of the "?"
    ''' placeholders. Each Parameters property calls CriaADODBAParameter again on every read.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_VendasBloqManut.Parameters.Empresa_vbloq)
        cmd.Parameters.Append(_VendasBloqManut.Parameters.Obra_vbloq)
        cmd.Parameters.Append(_VendasBloqManut.Parameters.Num_Vbloq)
        cmd.Parameters.Append(_VendasBloqManut.Parameters.UsrCad_vbloq)
        cmd.Parameters.Append(_VendasBloqManut.Parameters.DataCad_vbloq)

    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Gives the base class the three key column names, in the order Empresa_vbloq, Num_Vbloq,
        ' Obra_vbloq.
        Return New String() {_VendasBloqManut.ColumnNames.Empresa_vbloq, _VendasBloqManut.ColumnNames.Num_Vbloq, _VendasBloqManut.ColumnNames.Obra_vbloq}
    End Function

    Public Sub Item(ByVal Index As Integer)
        ' Any index at or past the end moves the cursor to the last row. RowCount - 1 calls
        ' to MoveNext from the first row leave it on the last row.
        If (Index >= MyBase.RowCount) Then
            Me.Rewind()
            ' When RowCount is 0, the loop runs from 0 to -2 and does nothing, so Item on an empty
            ' recordset only rewinds.
            For i As Integer = 0 To (MyBase.RowCount - 2)
                MyBase.MoveNext()
            Next
            Return
        End If

        ' Zero and negative indexes both put the cursor on the first row.
        If (Index <= 0) Then
            Me.Rewind()
            Return
        End If

        Me.Rewind()
        ' Makes Index moves from the first row. For example, Index 3 with RowCount 5 ends on the
        ' fourth row.
        For i As Integer = 0 To (Index - 1)
            MyBase.MoveNext()
        Next
    End Sub

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' On first access this creates the proxy and hands it to Query.SetJoins, so joins added later
    ''' through the proxy go into this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private Sub ValidaDados(ByVal objVendasBloqManutInfo As VendasBloqManutInfo)
        ' The catch only rethrows the exception unchanged. ValidaDadosNotNull does all the
        ' checking.
        Try

            ValidaDadosNotNull(objVendasBloqManutInfo)


        Catch ex As Exception

            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_vbloq As Short, ByVal Num_Vbloq As Integer, ByVal Obra_vbloq As String)
    End Sub

    ''' <summary>
    ''' Collects the names of the info object's String fields that are Nothing and throws one
    ''' ExceptionValoresInvalidos that lists them all.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVendasBloqManutInfo As VendasBloqManutInfo)
        Dim strError As String = ""
        Try


            ' Only Nothing fails this check; an empty string passes. The Short and Integer key
            ' fields cannot be Nothing, and DataCad_vbloq allows nulls, so those are not checked.
            If objVendasBloqManutInfo.Obra_vbloq Is Nothing Then strError += "Obra_vbloq,"
            If objVendasBloqManutInfo.UsrCad_vbloq Is Nothing Then strError += "UsrCad_vbloq,"

            If strError <> "" Then
                ' With both fields missing, strError is "Obra_vbloq,UsrCad_vbloq,", including the
                ' trailing comma.
                Throw New ExceptionValoresInvalidos("", strError)
            End If
        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works like an upsert on the local recordset: a new row is added only when no row with the
    ''' same key exists. Otherwise the row that was found becomes current and is overwritten by the
    ''' assignments below.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVendasBloqManutInfo As VendasBloqManutInfo)
        Try

            ValidaDados(objVendasBloqManutInfo)

            ' An empty recordset skips the key search and always adds a row.
            If MyBase.RowCount = 0 Then
                MyBase.AddNew()
            Else
                'Válida se existe algum registro como mesmo índice.
                Me.FindByPrimaryKey(objVendasBloqManutInfo)
                ' EOF after FindByPrimaryKey means the key was not found, so a new row is appended
                ' and becomes current.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If

            Empresa_vbloq = objVendasBloqManutInfo.Empresa_vbloq
            Obra_vbloq = objVendasBloqManutInfo.Obra_vbloq
            Num_Vbloq = objVendasBloqManutInfo.Num_Vbloq
            UsrCad_vbloq = objVendasBloqManutInfo.UsrCad_vbloq
            ' A null DataCad_vbloq on the info object is copied as a null column instead of as a
            ' date value.
            If objVendasBloqManutInfo.IsColumnNull(objVendasBloqManutInfo.ColumnNames().DataCad_vbloq) Then
                Me.SetColumnNull(objVendasBloqManutInfo.ColumnNames().DataCad_vbloq)
            Else
                DataCad_vbloq = objVendasBloqManutInfo.DataCad_vbloq
            End If
        Catch ex As Exception

            Throw
        End Try
    End Sub

    '''<summary>
    ''' INSERT INTO VendasBloqManut (Empresa_vbloq, Obra_vbloq, Num_Vbloq, UsrCad_vbloq, DataCad_vbloq)
    ''' VALUES (objVendasBloqManutInfo.Empresa_vbloq, objVendasBloqManutInfo.Obra_vbloq, objVendasBloqManutInfo.Num_Vbloq, objVendasBloqManutInfo.UsrCad_vbloq, objVendasBloqManutInfo.DataCad_vbloq)
    '''</summary>
    Public Sub Insert(ByVal objVendasBloqManutInfo As VendasBloqManutInfo)
        Try

            ' Validation runs before the base Insert, so an info object with Nothing in Obra_vbloq
            ' or UsrCad_vbloq throws before the base Insert is reached.
            ValidaDados(objVendasBloqManutInfo)

            MyBase.Insert(objVendasBloqManutInfo)

        Catch ex As Exception

            Throw
        End Try
    End Sub

    '''<summary>
    ''' UPDATE VendasBloqManut
    ''' SET                  UsrCad_vbloq = objVendasBloqManutInfo.UsrCad_vbloq
    '''                      ,       DataCad_vbloq = objVendasBloqManutInfo.DataCad_vbloq
    ''' WHERE Empresa_vbloq = objVendasBloqManutInfo.Empresa_vbloq AND Obra_vbloq = objVendasBloqManutInfo.Obra_vbloq AND Num_Vbloq = objVendasBloqManutInfo.Num_Vbloq
    '''</summary>
    Public Sub Alter(ByVal objVendasBloqManutInfo As VendasBloqManutInfo)

        Try

            ValidaDados(objVendasBloqManutInfo)

            ' Same order as in Insert: validation first, then the base Alter receives the whole
            ' info object.
            MyBase.Alter(objVendasBloqManutInfo)

        Catch ex As Exception

            Throw
        End Try
    End Sub


    '''<summary>
    ''' DELETE FROM VendasBloqManut
    ''' WHERE Empresa_vbloq = myEmpresa_vbloq AND Obra_vbloq = myObra_vbloq AND Num_Vbloq = myNum_Vbloq
    '''</summary>
    Public Sub Delete(ByVal Empresa_vbloq As Short, ByVal Num_Vbloq As Integer, ByVal Obra_vbloq As String)
        Try
            ValidaDELETE(Empresa_vbloq, Num_Vbloq, Obra_vbloq)


            ' Only the three key fields are set on this temporary object. It is enough for the
            ' info overload, which uses only the key.
            Dim tmp As VendasBloqManutInfo = New VendasBloqManutInfo()
            tmp.Empresa_vbloq = Empresa_vbloq
            tmp.Obra_vbloq = Obra_vbloq
            tmp.Num_Vbloq = Num_Vbloq
            ' Calls the overload that takes an info object, which also removes the row from the
            ' local recordset.
            Delete(tmp)

        Catch ex As Exception

            Throw
        End Try
    End Sub

    '''<summary>
    '''DELETE FROM VendasBloqManut
    '''WHERE Empresa_vbloq = objVendasBloqManutInfo.Empresa_vbloq AND Obra_vbloq = objVendasBloqManutInfo.Obra_vbloq AND Num_Vbloq = objVendasBloqManutInfo.Num_Vbloq
    '''</summary>
    Public Sub Delete(ByVal objVendasBloqManutInfo As VendasBloqManutInfo)
        Dim fr As VendasBloqManut
        fr = New VendasBloqManut


        Try
            ValidaDELETE(objVendasBloqManutInfo.Empresa_vbloq, objVendasBloqManutInfo.Num_Vbloq, objVendasBloqManutInfo.Obra_vbloq)

            ' The base class removes the row first. The steps below only bring the recordset held
            ' in memory in line with that.
            MyBase.Delete(objVendasBloqManutInfo)

            ' When the local recordset has no rows, there is no cached copy to remove, so the
            ' position and filter handling is skipped.
            If MyBase.RowCount <> 0 Then
                'Caso tenha mais de um registro na tabela Verifica se o registro excluido não é o primeiro
                'ou ultimo registro e armazena o filtro e a posição antes da exclusão
                MyBase.ArmazenarPosicaoEFiltro()

                'Posiciona no primeiro registro da tabela com o índece deletado
                Dim objVendasBloqManutInfoTmp As VendasBloqManutInfo = New VendasBloqManutInfo()
                objVendasBloqManutInfoTmp.Empresa_vbloq = objVendasBloqManutInfo.Empresa_vbloq
                objVendasBloqManutInfoTmp.Obra_vbloq = objVendasBloqManutInfo.Obra_vbloq
                objVendasBloqManutInfoTmp.Num_Vbloq = objVendasBloqManutInfo.Num_Vbloq
                ' FindByPrimaryKey moves the cursor, which is why the position and filter were
                ' saved just before this call.
                Me.FindByPrimaryKey(objVendasBloqManutInfoTmp)

                'Caso o registro ainda eciste deleta e da um acceptchanges
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits the delete and the AcceptChanges to the row that was
                    ' found, so other pending changes in the recordset are not accepted here.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Restores the position and filter saved by ArmazenarPosicaoEFiltro. The two calls
                ' are always made as a pair inside this branch.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception

            Throw
        End Try
    End Sub

    Public Function GetInfoData() As VendasBloqManutInfo
        Dim objVendasBloqManutInfo As VendasBloqManutInfo

        objVendasBloqManutInfo = New VendasBloqManutInfo()

        ' Fields are copied only when the view is at neither EOF nor BOF, that is, only
        ' when it has a current row. Otherwise an info object with no values set is
        ' returned.
        If (Not Me.DefaultView.EOF And Not Me.DefaultView.BOF) Then

            objVendasBloqManutInfo.Empresa_vbloq = Empresa_vbloq

            objVendasBloqManutInfo.Obra_vbloq = Obra_vbloq

            objVendasBloqManutInfo.Num_Vbloq = Num_Vbloq

            objVendasBloqManutInfo.UsrCad_vbloq = UsrCad_vbloq

            ' When the column is null, DataCad_vbloq is left unset on the returned object instead
            ' of being copied.
            If Not IsColumnNull("DataCad_vbloq") Then
                objVendasBloqManutInfo.DataCad_vbloq = DataCad_vbloq
            End If

        End If

        Return objVendasBloqManutInfo

    End Function


    ''' <summary>
    ''' Each property builds a parameter named "@" plus the column name, with its SQL type and a
    ''' size: 5 and 8 for the VarChar columns and 0 for the fixed-size types. GetInsertCommand and
    ''' AddJoinCondition get column names by removing the "@", so a name here must match its column.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_vbloq As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vbloq", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_vbloq As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_vbloq", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Num_Vbloq As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Vbloq", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_vbloq As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_vbloq", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_vbloq As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_vbloq", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Instance properties that return the same strings as the ColumnNames constants, for callers
    ''' that reach them through ColumnNamesCOM. The two classes must be kept in step.
    ''' </summary>
    <ComClass()>
    Public Class VendasBloqManutColumnNames

        Public ReadOnly Property Empresa_vbloq As String
            Get
                Return "Empresa_vbloq"
            End Get
        End Property
        Public ReadOnly Property Obra_vbloq As String
            Get
                Return "Obra_vbloq"
            End Get
        End Property
        Public ReadOnly Property Num_Vbloq As String
            Get
                Return "Num_Vbloq"
            End Get
        End Property
        Public ReadOnly Property UsrCad_vbloq As String
            Get
                Return "UsrCad_vbloq"
            End Get
        End Property
        Public ReadOnly Property DataCad_vbloq As String
            Get
                Return "DataCad_vbloq"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column-name constants used by the properties, by the lookups, and by the where, aggregate
    ''' and join builders.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Empresa_vbloq As String = "Empresa_vbloq"
        Public Const Obra_vbloq As String = "Obra_vbloq"
        Public Const Num_Vbloq As String = "Num_Vbloq"
        Public Const UsrCad_vbloq As String = "UsrCad_vbloq"
        Public Const DataCad_vbloq As String = "DataCad_vbloq"

    End Class

    ''' <summary>
    ''' One Field slot per column. The slots are read only through GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_vbloq As Field


        Public Property Obra_vbloq As Field


        Public Property Num_Vbloq As Field


        Public Property UsrCad_vbloq As Field


        Public Property DataCad_vbloq As Field

    End Class


    ''' <summary>
    ''' Each column property registers an equality WhereParameter in the entity's Query on first
    ''' read and caches it, so reading it again returns the same condition and does not add it
    ''' twice. Reading through TearOff directly adds a new condition on every read.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's class"

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_vbloq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vbloq, Parameters.Empresa_vbloq, WhereParameter.Operand.Equal)
                    ' Registers the new condition under the entity's QuerySource before returning
                    ' it to the caller.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_vbloq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vbloq, Parameters.Obra_vbloq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Vbloq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Vbloq, Parameters.Num_Vbloq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_vbloq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_vbloq, Parameters.UsrCad_vbloq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_vbloq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_vbloq, Parameters.DataCad_vbloq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

#End Region

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily creates the single tear-off that is bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Empresa_vbloq() As WhereParameter
            Get
                If _Empresa_vbloq_W Is Nothing Then
                    ' TearOff.Empresa_vbloq registers the condition in the query as it is created,
                    ' so filling the cache here also adds the filter.
                    _Empresa_vbloq_W = TearOff.Empresa_vbloq
                End If
                Return _Empresa_vbloq_W
            End Get
        End Property

        Public ReadOnly Property Obra_vbloq() As WhereParameter
            Get
                If _Obra_vbloq_W Is Nothing Then
                    _Obra_vbloq_W = TearOff.Obra_vbloq
                End If
                Return _Obra_vbloq_W
            End Get
        End Property

        Public ReadOnly Property Num_Vbloq() As WhereParameter
            Get
                If _Num_Vbloq_W Is Nothing Then
                    _Num_Vbloq_W = TearOff.Num_Vbloq
                End If
                Return _Num_Vbloq_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_vbloq() As WhereParameter
            Get
                If _UsrCad_vbloq_W Is Nothing Then
                    _UsrCad_vbloq_W = TearOff.UsrCad_vbloq
                End If
                Return _UsrCad_vbloq_W
            End Get
        End Property

        Public ReadOnly Property DataCad_vbloq() As WhereParameter
            Get
                If _DataCad_vbloq_W Is Nothing Then
                    _DataCad_vbloq_W = TearOff.DataCad_vbloq
                End If
                Return _DataCad_vbloq_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the five cached conditions and flushes the query's where parameters, so the next
        ''' read of a column property registers a new condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_vbloq_W = Nothing
            _Obra_vbloq_W = Nothing
            _Num_Vbloq_W = Nothing
            _UsrCad_vbloq_W = Nothing
            _DataCad_vbloq_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Empresa_vbloq_W As WhereParameter = Nothing
        Private _Obra_vbloq_W As WhereParameter = Nothing
        Private _Num_Vbloq_W As WhereParameter = Nothing
        Private _UsrCad_vbloq_W As WhereParameter = Nothing
        Private _DataCad_vbloq_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Works like WhereClause but for aggregates: the first read of a column property adds an
    ''' AggregateParameter to the entity's Query and caches it, and AggregateClauseReset clears
    ''' both.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_vbloq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vbloq, Parameters.Empresa_vbloq)
                    ' AddAggregateParameter takes no table name, unlike AddWhereParemeter in the
                    ' where tear-off.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_vbloq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vbloq, Parameters.Obra_vbloq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Vbloq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Vbloq, Parameters.Num_Vbloq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_vbloq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_vbloq, Parameters.UsrCad_vbloq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_vbloq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_vbloq, Parameters.DataCad_vbloq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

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


        Public ReadOnly Property Empresa_vbloq() As AggregateParameter
            Get
                If _Empresa_vbloq_W Is Nothing Then
                    _Empresa_vbloq_W = TearOff.Empresa_vbloq
                End If
                Return _Empresa_vbloq_W
            End Get
        End Property

        Public ReadOnly Property Obra_vbloq() As AggregateParameter
            Get
                If _Obra_vbloq_W Is Nothing Then
                    _Obra_vbloq_W = TearOff.Obra_vbloq
                End If
                Return _Obra_vbloq_W
            End Get
        End Property

        Public ReadOnly Property Num_Vbloq() As AggregateParameter
            Get
                If _Num_Vbloq_W Is Nothing Then
                    _Num_Vbloq_W = TearOff.Num_Vbloq
                End If
                Return _Num_Vbloq_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_vbloq() As AggregateParameter
            Get
                If _UsrCad_vbloq_W Is Nothing Then
                    _UsrCad_vbloq_W = TearOff.UsrCad_vbloq
                End If
                Return _UsrCad_vbloq_W
            End Get
        End Property

        Public ReadOnly Property DataCad_vbloq() As AggregateParameter
            Get
                If _DataCad_vbloq_W Is Nothing Then
                    _DataCad_vbloq_W = TearOff.DataCad_vbloq
                End If
                Return _DataCad_vbloq_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the query, so the next read
        ''' of a column property adds a fresh one.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_vbloq_W = Nothing
            _Obra_vbloq_W = Nothing
            _Num_Vbloq_W = Nothing
            _UsrCad_vbloq_W = Nothing
            _DataCad_vbloq_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Empresa_vbloq_W As AggregateParameter = Nothing
        Private _Obra_vbloq_W As AggregateParameter = Nothing
        Private _Num_Vbloq_W As AggregateParameter = Nothing
        Private _UsrCad_vbloq_W As AggregateParameter = Nothing
        Private _DataCad_vbloq_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps a JoinParameter. Conditions live in that object's JoinConditions dictionary, and the
    ''' fields here only cache the conditions read through the column properties.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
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
        ''' Clears the dictionary and the five cached conditions together, so no cached condition
        ''' still points to an entry that has been removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_vbloq_J = Nothing
            _Obra_vbloq_J = Nothing
            _Num_Vbloq_J = Nothing
            _UsrCad_vbloq_J = Nothing
            _DataCad_vbloq_J = Nothing
        End Sub

        ''' <summary>
        ''' Adiciona um objeto de <see cref="JoinCondition">Junção</see> à propriedade <see cref="JoinParameter.JoinConditions"> Junções</see>.
        ''' </summary>
        ''' <param name="FromJoinClause">Define a partir de que Junção ocorrerá o relacionamento indicada no parâmetro <paramref name="ColumnParameter"/>.</param>
        ''' <param name="ColumnParameter">Define sob qual <see cref="System.Data.IDbDataParameter"></see> (Coluna da Tabela) incidirá a <see cref="JoinCondition">Condição</see> de Junção</param>
        ''' <returns>Retorna o objeto <see cref="JoinCondition">Condição</see> de Junção criado</returns>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' Builds the dictionary key from the column name without "@". With no FromJoinClause
            ' the key is the bare name, such as "Num_Vbloq"; with one whose alias is "v" it is
            ' "[v].[Num_Vbloq]".
            Dim joinParam As String
            If FromJoinClause Is Nothing Then
                joinParam = ColumnParameter.Name.Replace("@", "")
            Else
                joinParam = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim condition As JoinCondition
            ' When the key already exists, the stored condition is returned and the Operand
            ' argument is not applied to it.
            If _joinparameter.JoinConditions.ContainsKey(joinParam) Then
                condition = _joinparameter.JoinConditions(joinParam)
            Else
                condition = New JoinCondition(joinParam, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        ''' <summary>
        ''' The first read fetches or creates the condition through TearOff and caches it in this
        ''' JoinClause instance.
        ''' </summary>
        Public ReadOnly Property Empresa_vbloq() As JoinCondition
            Get
                If _Empresa_vbloq_J Is Nothing Then
                    _Empresa_vbloq_J = TearOff.Empresa_vbloq
                End If
                Return _Empresa_vbloq_J
            End Get
        End Property

        Public ReadOnly Property Obra_vbloq() As JoinCondition
            Get
                If _Obra_vbloq_J Is Nothing Then
                    _Obra_vbloq_J = TearOff.Obra_vbloq
                End If
                Return _Obra_vbloq_J
            End Get
        End Property

        Public ReadOnly Property Num_Vbloq() As JoinCondition
            Get
                If _Num_Vbloq_J Is Nothing Then
                    _Num_Vbloq_J = TearOff.Num_Vbloq
                End If
                Return _Num_Vbloq_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_vbloq() As JoinCondition
            Get
                If _UsrCad_vbloq_J Is Nothing Then
                    _UsrCad_vbloq_J = TearOff.UsrCad_vbloq
                End If
                Return _UsrCad_vbloq_J
            End Get
        End Property

        Public ReadOnly Property DataCad_vbloq() As JoinCondition
            Get
                If _DataCad_vbloq_J Is Nothing Then
                    _DataCad_vbloq_J = TearOff.DataCad_vbloq
                End If
                Return _DataCad_vbloq_J
            End Get
        End Property

        Private _Empresa_vbloq_J As JoinCondition = Nothing
        Private _Obra_vbloq_J As JoinCondition = Nothing
        Private _Num_Vbloq_J As JoinCondition = Nothing
        Private _UsrCad_vbloq_J As JoinCondition = Nothing
        Private _DataCad_vbloq_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property looks up its column's bare name in the JoinParameter's dictionary and adds
        ''' an equality condition when the name is missing. AddJoinCondition uses the same bare-name
        ''' key when FromJoinClause is Nothing, so both paths can return the same condition.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_vbloq() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vbloq)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_vbloq)
                    Else
                        ' Unlike AddJoinCondition, this passes "VendasBloqManut" as the last
                        ' constructor argument.
                        where = New JoinCondition(ColumnNames.Empresa_vbloq, Parameters.Empresa_vbloq, "", WhereParameter.Operand.Equal, False, Nothing, "VendasBloqManut")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obra_vbloq() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_vbloq)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Obra_vbloq)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_vbloq, Parameters.Obra_vbloq, "", WhereParameter.Operand.Equal, False, Nothing, "VendasBloqManut")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Num_Vbloq() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_Vbloq)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Num_Vbloq)
                    Else
                        where = New JoinCondition(ColumnNames.Num_Vbloq, Parameters.Num_Vbloq, "", WhereParameter.Operand.Equal, False, Nothing, "VendasBloqManut")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_vbloq() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_vbloq)) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_vbloq)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_vbloq, Parameters.UsrCad_vbloq, "", WhereParameter.Operand.Equal, False, Nothing, "VendasBloqManut")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_vbloq() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_vbloq)) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_vbloq)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_vbloq, Parameters.DataCad_vbloq, "", WhereParameter.Operand.Equal, False, Nothing, "VendasBloqManut")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

    End Class

    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias. Otherwise it builds a new JoinClause on every
        ''' call, so that wrapper's cached conditions do not carry over to the next call. Conditions
        ''' still persist because they are stored in the JoinParameter's dictionary.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property

    End Class

End Class
