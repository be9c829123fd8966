' Maps the FEstoque table, keyed by Empresa_est and NumEst_Est, onto an entity derived from
' SqlClientEntity. Typed and string properties read and write the current row. Loads, inserts,
' updates and deletes use text commands built here with positional parameters. The nested
' Parameters class makes a fresh ADO parameter for a column on each read, and those definitions
' feed the command column lists, the key bindings and the where, aggregate and join tear-offs.
' Where, Aggregate and Joins are created on first use and register their conditions in the
' entity's Query. The info-object methods validate first, then copy columns between an
' FEstoqueInfo and the current row, carrying nulls column by column.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Base entity for the FEstoque table, keyed by Empresa_est and NumEst_Est. The concrete class is
''' FEstoque. It holds the loaded rows and builds the SQL, the filter, aggregate and join clauses,
''' and the copies to and from FEstoqueInfo.
''' </summary>
Public MustInherit Class _FEstoque
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds a Field handle for each column, passed to GetField together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' QuerySource is also handed to the where tear-offs when they register a condition. A subclass
    ''' that changes it after construction therefore moves both the generated statements and the
    ''' filter target to the new source.
    ''' </summary>
    Public Sub New()
        ' Every statement built here reads or writes this table.
        Me.QuerySource = "FEstoque"
    End Sub

    ''' <summary>
    ''' Forwards to the base with no extra work. The overload that takes an FEstoqueInfo builds on
    ''' the base call, adding validation, key lookup and the column copy.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' The Boolean result of LoadFromSql is returned unchanged. The statement text carries no WHERE
    ''' clause, so the text itself asks for every row of QuerySource.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parametrosSql As ListDictionary = Nothing

        ' There are no parameters, so Nothing is passed as the parameter list.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametrosSql, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The key values never enter the SQL text. They travel in the dictionary, paired with the
    ''' Parameter objects that name them, and the returned Boolean is whatever LoadFromSql reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_est As Short, ByVal NumEst_Est As Integer) As Boolean

        ' Each entry pairs a freshly created Parameter from the Parameters class with its value.
        ' Because each read of Parameters builds a new object, the two keys added below are never
        ' the same dictionary key.
        Dim parametrosSql As ListDictionary = New ListDictionary()
        Dim _Where As String = ""

        ' The keys are added in the order GetPrimaryKeyFields lists them: Empresa_est first, then
        ' NumEst_Est.
        parametrosSql.Add(Parameters.Empresa_est, Empresa_est)
        parametrosSql.Add(Parameters.NumEst_Est, NumEst_Est)


        ' The declaration text for @Empresa_est and @NumEst_Est is generated from the dictionary.
        ' It has to come first, so the SELECT below is appended after it rather than placed in
        ' front.
        Dim Sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametrosSql)

        ' _Where is still empty at this point, so the text stops at "WHERE ". The key condition is
        ' added only in the LoadFromSql call below, after the parameter declarations and the
        ' SELECT.
        Sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _Where

        ' The key condition is read now and added to Sql in the call below. It is never part of
        ' the SELECT text above.
        _Where = GetWherePrimaryKey()

        ' With QuerySource "FEstoque" the text sent is the declarations, then "SELECT * FROM
        ' [FEstoque] WHERE ", then the key condition from GetWherePrimaryKey. That condition must
        ' use the same parameter names as the dictionary entries for the values to bind.
        Return MyBase.LoadFromSql(Sql + _Where, parametrosSql, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until the first call and is never cleared
    ''' afterwards.
    ''' </summary>
    Private sz As FEstoqueColumnNames

    ''' <summary>
    ''' Created on first use and reused for the life of the entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As FEstoqueColumnNames
        ' FEstoqueColumnNames holds no state of its own. Handing the same instance to every caller
        ' therefore gives the same strings as creating a new one each time, without the extra
        ' objects.
        If sz Is Nothing Then
            sz = New FEstoqueColumnNames()
        End If
        Return sz
    End Function

    ''' <summary>
    ''' The property types follow the parameter types: Short for SmallInt, Integer for Int, Byte for
    ''' TinyInt, and Double for the two adDouble columns.
    ''' </summary>
    Public Overridable Property Empresa_est() As Short
        Get
            ' The fields slot and the literal column name go to GetField together, and GetShort
            ' reads the value from the Field it returns. The setter passes the same pair, so
            ' reading and writing always address the same column.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_est, "Empresa_est"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_est, "Empresa_est"), Value)
        End Set
    End Property

    Public Overridable Property NumEst_Est() As Integer
        Get
            ' NumEst_Est is the second key column. Changing it on a loaded row changes the key
            ' that later FindByPrimaryKey searches and key-based commands will see.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEst_Est, "NumEst_Est"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumEst_Est, "NumEst_Est"), Value)
        End Set
    End Property

    Public Overridable Property NumProc_Est() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_Est, "NumProc_Est"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_Est, "NumProc_Est"), Value)
        End Set
    End Property

    Public Overridable Property Obra_Est() As String
        Get
            ' String columns go through GetString and SetString. When the row is saved, this value
            ' is bound through Parameters.Obra_Est, which is declared as VarChar with size 5.
            Return MyBase.GetString(MyBase.GetField(fields.Obra_Est, "Obra_Est"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_Est, "Obra_Est"), Value)
        End Set
    End Property

    Public Overridable Property NumCot_Est() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_Est, "NumCot_Est"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCot_Est, "NumCot_Est"), Value)
        End Set
    End Property

    Public Overridable Property Ins_Est() As String
        Get
            ' Ins_Est is the other string column. When saved it is bound as VarChar with size 10,
            ' twice the size of Obra_Est.
            Return MyBase.GetString(MyBase.GetField(fields.Ins_Est, "Ins_Est"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Ins_Est, "Ins_Est"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_Est() As DateTime
        Get
            ' Dates go through GetDateTime and SetDateTime here. They are bound as
            ' SqlDbType.DateTime when the row is saved.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Est, "DataCad_Est"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Est, "DataCad_Est"), Value)
        End Set
    End Property

    Public Overridable Property Qtde_Est() As Double
        Get
            ' Qtde_Est and ValPrecoUnit_Est are the only columns read as Double. Their parameters
            ' are built with DataTypeEnum.adDouble rather than an SqlDbType value.
            Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_Est, "Qtde_Est"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Qtde_Est, "Qtde_Est"), Value)
        End Set
    End Property

    Public Overridable Property ValPrecoUnit_Est() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValPrecoUnit_Est, "ValPrecoUnit_Est"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValPrecoUnit_Est, "ValPrecoUnit_Est"), Value)
        End Set
    End Property

    Public Overridable Property Status_Est() As Byte
        Get
            ' Status_Est and ControlaEst_Est are typed Byte, matching their TinyInt parameters. A
            ' VB Byte only holds 0 to 255, so larger values cannot be assigned through these
            ' properties.
            Return MyBase.GetByte(MyBase.GetField(fields.Status_Est, "Status_Est"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_Est, "Status_Est"), Value)
        End Set
    End Property

    Public Overridable Property ControlaEst_Est() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ControlaEst_Est, "ControlaEst_Est"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ControlaEst_Est, "ControlaEst_Est"), Value)
        End Set
    End Property

    Public Overridable Property NumOC_Est() As Integer
        Get
            ' NumOC_Est is the last column in CreateParameters. It is therefore the last column of
            ' the insert list and takes the last "?" placeholder.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumOC_Est, "NumOC_Est"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumOC_Est, "NumOC_Est"), Value)
        End Set
    End Property

    Public Overridable Property s_Empresa_est() As String
        Get
            ' A null column reads as an empty string, and the setter turns an empty string back
            ' into null. Through the s_ properties, an empty string and null look the same.
            If Me.IsColumnNull(ColumnNames.Empresa_est) Then
                Return String.Empty
            End If

            ' The null test uses the ColumnNames constant while GetField receives the literal.
            ' Both spell "Empresa_est", and the two must stay equal for the test and the read to
            ' concern the same column.
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_est, "Empresa_est"))
        End Get
        Set(ByVal Value As String)
            ' A VB string comparison with = treats Nothing as equal to String.Empty, so assigning
            ' Nothing also nulls the column.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_est)
            Else
                ' The text is converted by SetShortAsString and then assigned through the typed
                ' Empresa_est property. A string assignment therefore ends in the same SetShort
                ' call as a direct Short assignment.
                Me.Empresa_est = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumEst_Est() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumEst_Est) Then
                Return String.Empty
            End If

            ' A null key column reads as "" here, the same as any other null column. A caller
            ' cannot tell a missing key from one set through s_NumEst_Est = "".
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEst_Est, "NumEst_Est"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumEst_Est)
            Else
                ' Assigning "" through s_NumEst_Est nulls a key column. Any non-empty text goes
                ' through SetIntegerAsString and then the typed NumEst_Est setter.
                Me.NumEst_Est = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_Est() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumProc_Est) Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_Est, "NumProc_Est"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumProc_Est)
            Else
                ' As with the other numeric s_ setters, only the empty string takes the null
                ' branch. All other text, including text of blanks, is handed to
                ' SetIntegerAsString for conversion.
                Me.NumProc_Est = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_Est() As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_Est) Then
                Return String.Empty
            End If

            ' String columns also pass through the AsString pair. For example, a stored "A1" comes
            ' back through GetStringAsString rather than through the plain GetString getter.
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Est, "Obra_Est"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' Obra_Est is a string column, but "" is still stored as null, never as an empty
                ' string.
                Me.SetColumnNull(ColumnNames.Obra_Est)
            Else
                Me.Obra_Est = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCot_Est() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCot_Est) Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_Est, "NumCot_Est"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCot_Est)
            Else
                Me.NumCot_Est = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Ins_Est() As String
        Get
            If Me.IsColumnNull(ColumnNames.Ins_Est) Then
                Return String.Empty
            End If

            ' Same null rule as s_Obra_Est: a stored null and an empty assignment both appear here
            ' as String.Empty.
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Ins_Est, "Ins_Est"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Ins_Est)
            Else
                Me.Ins_Est = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_Est() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_Est) Then
                Return String.Empty
            End If

            ' The date text comes from GetDateTimeAsString. Whatever format it produces should
            ' also be accepted by SetDateTimeAsString if the value is to round-trip through this
            ' property.
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Est, "DataCad_Est"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_Est)
            Else
                ' Non-empty text is converted by SetDateTimeAsString and stored through
                ' DataCad_Est, so it ends in the same SetDateTime call as a typed assignment.
                Me.DataCad_Est = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Qtde_Est() As String
        Get
            If Me.IsColumnNull(ColumnNames.Qtde_Est) Then
                Return String.Empty
            End If

            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_Est, "Qtde_Est"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Qtde_Est)
            Else
                ' For example, s_Qtde_Est = "3" stores the result of SetDoubleAsString("3")
                ' through Qtde_Est, while s_Qtde_Est = "" nulls the column.
                Me.Qtde_Est = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValPrecoUnit_Est() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValPrecoUnit_Est) Then
                Return String.Empty
            End If

            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValPrecoUnit_Est, "ValPrecoUnit_Est"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ValPrecoUnit_Est)
            Else
                Me.ValPrecoUnit_Est = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_Est() As String
        Get
            If Me.IsColumnNull(ColumnNames.Status_Est) Then
                Return String.Empty
            End If

            Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_Est, "Status_Est"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Status_Est)
            Else
                ' The converted value must fit a Byte, because the result of SetByteAsString is
                ' assigned to the Byte-typed Status_Est.
                Me.Status_Est = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ControlaEst_Est() As String
        Get
            If Me.IsColumnNull(ColumnNames.ControlaEst_Est) Then
                Return String.Empty
            End If

            Return MyBase.GetByteAsString(MyBase.GetField(fields.ControlaEst_Est, "ControlaEst_Est"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ControlaEst_Est)
            Else
                Me.ControlaEst_Est = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumOC_Est() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumOC_Est) Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOC_Est, "NumOC_Est"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumOC_Est)
            Else
                Me.NumOC_Est = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Backing field for Where. It is created on first read and then kept for the life of the
    ''' entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Every read returns the same WhereClause. Column conditions cached inside it stay registered
    ''' in the Query until WhereClauseReset runs.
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
    ''' Backing field for Aggregate, created on first use.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Every read returns the same AggregateClause, so its cached aggregate parameters persist
    ''' until AggregateClauseReset.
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
    ''' Column list and placeholder list are derived from one CreateParameters call. Adding a column
    ''' only to CreateParameters updates both lists, but it also needs a matching Parameters entry
    ''' for the name.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command()
        ' Despite their names, these builders hold the bracketed column list and the list of "?"
        ' placeholders, not counts.
        Dim QtdeColunas, QtdeParametros As StringBuilder

        QtdeColunas = New StringBuilder()
        QtdeParametros = New StringBuilder()

        ' The command runs as plain text, so the INSERT string built below is executed as given.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Appends twelve fresh parameters in the fixed column order, keys first.
        CreateParameters(cmd)


        ' The loop follows the order of cmd.Parameters, which is the append order of
        ' CreateParameters. That order is the binding order for the positional placeholders.
        For Each param As Parameter In cmd.Parameters
            QtdeColunas.Append("[")
            ' Column names are the parameter names without "@", so "@Obra_Est" becomes [Obra_Est].
            ' Every name in Parameters must match its column exactly.
            QtdeColunas.Append(param.Name.Replace("@", ""))
            QtdeColunas.Append("],")
            ' Placeholders are positional "?" marks rather than named parameters. A value binds by
            ' position, so only the order of the two lists links each value to its column.
            QtdeParametros.Append("?,")
        Next

        ' Both lists come from the same loop, so the n-th column always lines up with the n-th "?"
        ' placeholder. ToString(0, Length - 1) drops the trailing comma. With two parameters the
        ' result would be "[Empresa_est],[NumEst_Est]" and "?,?". CreateParameters always appends
        ' twelve parameters, so neither builder is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, QtdeColunas.ToString(0, QtdeColunas.Length - 1), QtdeParametros.ToString(0, QtdeParametros.Length - 1))

        ' For FEstoque the text reads INSERT INTO [FEstoque] with the twelve bracketed columns
        ' from Empresa_est to NumOC_Est, followed by VALUES with twelve "?" marks.
        Return cmd

    End Function

    ''' <summary>
    ''' Binds the same twelve parameters as the insert. The SET and WHERE text comes from
    ''' GetSQLUpdate, which receives the whole parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' GetSQLUpdate is given cmd.Parameters after CreateParameters has filled it. It must
        ' therefore see every column, the keys included, in CreateParameters order.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key columns are bound. The other ten parameters are not appended, so the delete
    ''' text must refer to nothing but the key.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim criteria As StringBuilder = New StringBuilder()

        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the two key columns are bound, in the order GetPrimaryKeyFields lists them.
        cmd.Parameters.Append(Parameters.Empresa_est)

        cmd.Parameters.Append(Parameters.NumEst_Est)

        ' This overload builds the declaration text from the command's own parameters. The DELETE
        ' is then added with +=, because a plain assignment would throw the declarations away.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The final text is the declarations, then "DELETE FROM [FEstoque] WHERE ", then the key
        ' condition from GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' This order sets the insert column order and the positional "?" values. The same list is
    ''' passed to GetSQLUpdate. A new column has to be added in Parameters, ColumnNames,
    ''' FEstoqueColumnNames and here.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' The keys come first here as well, matching GetPrimaryKeyFields. Each line calls a
        ' Parameters property, so every command receives its own new Parameter objects.
        cmd.Parameters.Append(Parameters.Empresa_est)
        cmd.Parameters.Append(Parameters.NumEst_Est)
        cmd.Parameters.Append(Parameters.NumProc_Est)
        cmd.Parameters.Append(Parameters.Obra_Est)
        cmd.Parameters.Append(Parameters.NumCot_Est)
        cmd.Parameters.Append(Parameters.Ins_Est)
        cmd.Parameters.Append(Parameters.DataCad_Est)
        cmd.Parameters.Append(Parameters.Qtde_Est)
        cmd.Parameters.Append(Parameters.ValPrecoUnit_Est)
        cmd.Parameters.Append(Parameters.Status_Est)
        cmd.Parameters.Append(Parameters.ControlaEst_Est)
        cmd.Parameters.Append(Parameters.NumOC_Est)
    End Sub

    ''' <summary>
    ''' The names must match the ColumnNames constants and the parameter names without "@". The
    ''' order Empresa_est, then NumEst_Est, is the same order in which LoadByPrimaryKey and
    ''' GetDeleteCommand bind the keys.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Dim listPK(1) sets the upper bound to 1, so the array has two elements.
        Dim listPK(1) As String
        listPK(0) = "Empresa_est"
        listPK(1) = "NumEst_Est"
        Return listPK
    End Function

    ''' <summary>
    ''' Positions the current row by walking from the start. For Index 3 it does a Rewind and three
    ''' MoveNext calls and lands on the fourth row. Each call costs up to RowCount moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Shared loop counter for both branches. The For limits are evaluated once, when each loop
        ' starts.
        Dim i As Integer

        ' An index at or past RowCount takes RowCount - 1 steps from the first row, which leaves
        ' the view on the last row.
        If (Index >= Me.RowCount) Then
            ' Example with RowCount 5 and Index 7: Rewind, then i runs 0 To 3, making four
            ' MoveNext calls and ending on the fifth, last row. With RowCount 0 the range 0 To -2
            ' is empty, so only the Rewind happens.
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next i
        Else
            ' Zero and negative indexes both land on the first row.
            If Index <= 0 Then
                ' Index -1 or 0 both stop after the Rewind, without any MoveNext.
                Me.Rewind()
            Else
                Me.Rewind()
                ' Example with Index 2: i runs 0 To 1, so two MoveNext calls leave the third row
                ' current.
                For i = 0 To Index - 1
                    Me.MoveNext()
                Next i
            End If
        End If
    End Sub

    ''' <summary>
    ''' Backing field for Joins. It stays Nothing until the first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' SetJoins runs only when the proxy is first created, so the query keeps the same proxy for
    ''' the life of this entity.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                ' The query keeps this proxy after SetJoins. Joins added to the proxy later are
                ' therefore in the query when it runs.
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs before every AddNew, Insert and Alter that takes an info object.
    ''' </summary>
    Private Sub ValidaDados(ByVal objFEstoqueInfo As FEstoqueInfo)
        ' Validation and copying are kept apart. AddNew, Insert and Alter call this first, and any
        ' exception thrown here stops them before the row is touched.
        Try
            ' VALIDA OS DADOS DE ACORDO COM A REGRA DE NEGÓCIO..

            ' CHAME O MÉTODO ValidaDadosNotNull PARA TESTAR SE ALGUM CAMPO
            ' CONTÉM VALOR INVÁLIDO..
            ValidaDadosNotNull(objFEstoqueInfo)

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception and keeps its original stack
            ' trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this with the key values before anything else. An exception
    ''' raised here passes up through their catch blocks and stops the delete.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Empresa_est As Short, ByVal NumEst_Est As Integer)
        Try

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objFEstoqueInfo As FEstoqueInfo)
        ' The message starts empty. While it stays empty the method returns without throwing, and
        ' the entity operation goes ahead.
        Dim _ExceptionMessage As String = ""
        Try

            ' Any text collected in _ExceptionMessage is raised at once as
            ' ExceptionValoresInvalidos.
            If _ExceptionMessage <> "" Then
                Throw New ExceptionValoresInvalidos("", _ExceptionMessage)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works on the loaded rows only. After validation it picks a row, either an existing one with
    ''' the key or a new one, and copies the info object's columns into it.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objFEstoqueInfo As FEstoqueInfo)
        Try
            ' VALIDA OS DADOS ANTES DE SALVAR..
            ValidaDados(objFEstoqueInfo)

            ' When rows are already loaded, a row with the same key is reused and overwritten, and
            ' a new row is added only when the search ends at EOF. When no rows are loaded, a row
            ' is always added.
            If Me.RowCount <> 0 Then

                ' Moves the current row to the match, if any. Unlike Delete, nothing saves or
                ' restores the previous position or filter, so the caller's position is lost.
                Me.FindByPrimaryKey(objFEstoqueInfo)

                ' EOF after the search means no loaded row has the key. Only then is a fresh row
                ' added for the values below.
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If



            '---------------------------------------------------
            'Mapeie os objetos com os values dos campos.. '
            '---------------------------------------------------
            Me.Empresa_est = objFEstoqueInfo.Empresa_est
            ' The keys are written first and without a null check. A newly added row therefore has
            ' its key set before the remaining columns are filled.
            Me.NumEst_Est = objFEstoqueInfo.NumEst_Est

            ' For each non-key column both the null state and the value are copied, so a null in
            ' the info object clears the column here. The key columns are copied without this
            ' check.
            If (objFEstoqueInfo.IsColumnNull(objFEstoqueInfo.ColumnNames.NumProc_Est)) Then
                ' The info object's column-name constants are used to null the column here. They
                ' name the same columns as this entity's ColumnNames.
                Me.SetColumnNull(objFEstoqueInfo.ColumnNames.NumProc_Est)
            Else
                Me.NumProc_Est = objFEstoqueInfo.NumProc_Est
            End If

            If (objFEstoqueInfo.IsColumnNull(objFEstoqueInfo.ColumnNames.Obra_Est)) Then
                Me.SetColumnNull(objFEstoqueInfo.ColumnNames.Obra_Est)
            Else
                Me.Obra_Est = objFEstoqueInfo.Obra_Est
            End If

            If (objFEstoqueInfo.IsColumnNull(objFEstoqueInfo.ColumnNames.NumCot_Est)) Then
                Me.SetColumnNull(objFEstoqueInfo.ColumnNames.NumCot_Est)
            Else
                Me.NumCot_Est = objFEstoqueInfo.NumCot_Est
            End If

            If (objFEstoqueInfo.IsColumnNull(objFEstoqueInfo.ColumnNames.Ins_Est)) Then
                Me.SetColumnNull(objFEstoqueInfo.ColumnNames.Ins_Est)
            Else
                Me.Ins_Est = objFEstoqueInfo.Ins_Est
            End If

            If (objFEstoqueInfo.IsColumnNull(objFEstoqueInfo.ColumnNames.DataCad_Est)) Then
                Me.SetColumnNull(objFEstoqueInfo.ColumnNames.DataCad_Est)
            Else
                Me.DataCad_Est = objFEstoqueInfo.DataCad_Est
            End If

            If (objFEstoqueInfo.IsColumnNull(objFEstoqueInfo.ColumnNames.Qtde_Est)) Then
                Me.SetColumnNull(objFEstoqueInfo.ColumnNames.Qtde_Est)
            Else
                Me.Qtde_Est = objFEstoqueInfo.Qtde_Est
            End If

            If (objFEstoqueInfo.IsColumnNull(objFEstoqueInfo.ColumnNames.ValPrecoUnit_Est)) Then
                Me.SetColumnNull(objFEstoqueInfo.ColumnNames.ValPrecoUnit_Est)
            Else
                Me.ValPrecoUnit_Est = objFEstoqueInfo.ValPrecoUnit_Est
            End If

            If (objFEstoqueInfo.IsColumnNull(objFEstoqueInfo.ColumnNames.Status_Est)) Then
                Me.SetColumnNull(objFEstoqueInfo.ColumnNames.Status_Est)
            Else
                Me.Status_Est = objFEstoqueInfo.Status_Est
            End If

            If (objFEstoqueInfo.IsColumnNull(objFEstoqueInfo.ColumnNames.ControlaEst_Est)) Then
                Me.SetColumnNull(objFEstoqueInfo.ColumnNames.ControlaEst_Est)
            Else
                Me.ControlaEst_Est = objFEstoqueInfo.ControlaEst_Est
            End If

            If (objFEstoqueInfo.IsColumnNull(objFEstoqueInfo.ColumnNames.NumOC_Est)) Then
                Me.SetColumnNull(objFEstoqueInfo.ColumnNames.NumOC_Est)
            Else
                ' This is the last of the ten non-key columns. After it the current row mirrors
                ' the info object, nulls included.
                Me.NumOC_Est = objFEstoqueInfo.NumOC_Est
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so when it throws the base insert is never called.
    ''' </summary>
    Public Sub Insert(ByVal objFEstoqueInfo As FEstoqueInfo)
        ' Validation runs here and again inside AddNew only when the caller uses that method too.
        ' Insert alone validates once before MyBase.Insert.
        Try
            ' VALIDA OS DADOS ANTES DE INCLUIR..
            ValidaDados(objFEstoqueInfo)

            ' INSERE O REGISTRO..
            MyBase.Insert(objFEstoqueInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so when it throws the base update is never called.
    ''' </summary>
    Public Sub Alter(ByVal objFEstoqueInfo As FEstoqueInfo)
        ' As in Insert, a validation failure leaves the stored record untouched, because
        ' MyBase.Alter is never reached.
        Try
            ' VALIDA OS DADOS ANTES DE ALTERAR..
            ValidaDados(objFEstoqueInfo)

            ' ALTERA O REGISTRO..
            MyBase.Alter(objFEstoqueInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that holds only the key and passes it to the other overload.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_est As Short, ByVal NumEst_Est As Integer)
        ' The key is validated here, and again by the other overload once it is called below, so
        ' ValidaDELETE runs twice on this path.
        Try
            ValidaDELETE(Empresa_est, NumEst_Est)

            ' Only the two key properties are set. The other fields stay at their defaults, which
            ' is all the info-object overload reads from it.
            Dim objFEstoqueInfo As FEstoqueInfo = New FEstoqueInfo()

            objFEstoqueInfo.Empresa_est = Empresa_est
            objFEstoqueInfo.NumEst_Est = NumEst_Est

            Delete(objFEstoqueInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the record in the database, then removes the matching row from the loaded rows. The
    ''' base delete receives the full info object, so extra fields set by a caller travel with it.
    ''' </summary>
    Public Sub Delete(ByVal objFEstoqueInfo As FEstoqueInfo)
        Dim objFEstoque As FEstoque = New FEstoque()
        Try
            ValidaDELETE(objFEstoqueInfo.Empresa_est, objFEstoqueInfo.NumEst_Est)

            ' The database delete comes before any local change. If it throws, the catch rethrows
            ' and the loaded rows stay as they were.
            MyBase.Delete(objFEstoqueInfo)

            ' The database delete above runs in every case; loaded rows are changed only when some
            ' exist.
            If Not Me.RowCount = 0 Then

                ' FindByPrimaryKey moves the current row, so the position and filter are saved
                ' first and restored at the end, even when no row matches.
                Me.ArmazenarPosicaoEFiltro()

                ' This info object carries only the key, so the search uses just the two key
                ' columns.
                Dim objFEstoqueInfo2 As FEstoqueInfo = New FEstoqueInfo()
                objFEstoqueInfo2.Empresa_est = objFEstoqueInfo.Empresa_est
                objFEstoqueInfo2.NumEst_Est = objFEstoqueInfo.NumEst_Est

                ' FindByPrimaryKey receives only the key copy. When it stops at EOF, no loaded row
                ' had this key and nothing local is removed.
                Me.FindByPrimaryKey(objFEstoqueInfo2)

                If Me.DefaultView.EOF = False Then
                    ' Removing and then accepting the current row keeps the loaded rows in step
                    ' with the delete already sent, and leaves no pending change behind.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Without AcceptChanges the removed row would remain a pending delete. A later
                    ' save could then try to delete the same record again.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Returns the view to the position and filter saved above, whether or not a row
                ' was removed.
                Me.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Copies the current row into a new FEstoqueInfo. When the view has no current row, the
    ''' returned object carries only its defaults.
    ''' </summary>
    Public Function GetInfoData() As FEstoqueInfo
        ' RETORNA UMA CLASSE INFO COM OS DADOS DO REGISTRO ATUAL..
        Dim objFEstoqueInfo As FEstoqueInfo = New FEstoqueInfo()
        ' The block is skipped when EOF or BOF is true, where there is no current row. When a
        ' row is current it is read.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' The key columns are copied without a null check, unlike the ten columns below.
            objFEstoqueInfo.Empresa_est = Me.Empresa_est
            objFEstoqueInfo.NumEst_Est = Me.NumEst_Est

            ' A null column leaves the matching info field unset, the same pattern as the columns
            ' below.
            If Not IsColumnNull("NumProc_Est") Then
                ' The IsColumnNull calls in this method use string literals. They equal the
                ' ColumnNames constants, and renaming a column means changing both.
                objFEstoqueInfo.NumProc_Est = Me.NumProc_Est
            End If

            If Not IsColumnNull("Obra_Est") Then
                objFEstoqueInfo.Obra_Est = Me.Obra_Est
            End If

            If Not IsColumnNull("NumCot_Est") Then
                objFEstoqueInfo.NumCot_Est = Me.NumCot_Est
            End If

            If Not IsColumnNull("Ins_Est") Then
                objFEstoqueInfo.Ins_Est = Me.Ins_Est
            End If

            If Not IsColumnNull("DataCad_Est") Then
                objFEstoqueInfo.DataCad_Est = Me.DataCad_Est
            End If

            If Not IsColumnNull("Qtde_Est") Then
                objFEstoqueInfo.Qtde_Est = Me.Qtde_Est
            End If

            If Not IsColumnNull("ValPrecoUnit_Est") Then
                objFEstoqueInfo.ValPrecoUnit_Est = Me.ValPrecoUnit_Est
            End If

            If Not IsColumnNull("Status_Est") Then
                objFEstoqueInfo.Status_Est = Me.Status_Est
            End If

            If Not IsColumnNull("ControlaEst_Est") Then
                objFEstoqueInfo.ControlaEst_Est = Me.ControlaEst_Est
            End If

            If Not IsColumnNull("NumOC_Est") Then
                objFEstoqueInfo.NumOC_Est = Me.NumOC_Est
            End If

        End If

        ' A new object is built on each call. Changing it has no effect on the row until it is
        ' passed back to AddNew, Insert or Alter.
        Return objFEstoqueInfo
    End Function


    ''' <summary>
    ''' Each property builds its parameter on every read instead of caching one. Obra_Est is VarChar
    ''' 5 and Ins_Est is VarChar 10. A size of 0 is used where the type fixes its own size.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_est() As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@Empresa_est", System.Data.SqlDbType.SmallInt, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property NumEst_Est() As Parameter
            Get
                ' Int columns use size 0, like the other fixed-size SqlDbType values in this
                ' class.
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumEst_Est", System.Data.SqlDbType.Int, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_Est() As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumProc_Est", System.Data.SqlDbType.Int, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property Obra_Est() As Parameter
            Get
                ' Size 5 is the only length given to Obra_Est. The string property itself does not
                ' check the length.
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@Obra_Est", System.Data.SqlDbType.VarChar, 5)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property NumCot_Est() As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumCot_Est", System.Data.SqlDbType.Int, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property Ins_Est() As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@Ins_Est", System.Data.SqlDbType.VarChar, 10)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Est() As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@DataCad_Est", System.Data.SqlDbType.DateTime, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_Est() As Parameter
            Get
                ' The two double columns use DataTypeEnum.adDouble and a fourth argument. Both
                ' pass 18 and 6, while every other column passes one size value.
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@Qtde_Est", DataTypeEnum.adDouble, 18, 6)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property ValPrecoUnit_Est() As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@ValPrecoUnit_Est", DataTypeEnum.adDouble, 18, 6)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property Status_Est() As Parameter
            Get
                ' TinyInt matches the Byte-typed Status_Est and ControlaEst_Est properties.
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@Status_Est", System.Data.SqlDbType.TinyInt, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property ControlaEst_Est() As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@ControlaEst_Est", System.Data.SqlDbType.TinyInt, 0)
                Return param
            End Get
        End Property

        Public Shared ReadOnly Property NumOC_Est() As Parameter
            Get
                Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumOC_Est", System.Data.SqlDbType.Int, 0)
                Return param
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-visible counterpart of ColumnNames. Its strings must stay identical to the constants
    ''' there.
    ''' </summary>
    <ComClass()>
    Public Class FEstoqueColumnNames

        ''' <summary>
        ''' ComClass types need a public parameterless constructor to be created from COM, and this
        ''' empty one provides it.
        ''' </summary>
        Public Sub New()
        End Sub

        Public ReadOnly Property Empresa_est() As String
            Get
                ' Every property here returns a literal equal to the constant of the same name in
                ' ColumnNames. COM callers receive the same names that the .NET code uses.
                Return "Empresa_est"
            End Get
        End Property

        Public ReadOnly Property NumEst_Est() As String
            Get
                Return "NumEst_Est"
            End Get
        End Property

        Public ReadOnly Property NumProc_Est() As String
            Get
                Return "NumProc_Est"
            End Get
        End Property

        Public ReadOnly Property Obra_Est() As String
            Get
                Return "Obra_Est"
            End Get
        End Property

        Public ReadOnly Property NumCot_Est() As String
            Get
                Return "NumCot_Est"
            End Get
        End Property

        Public ReadOnly Property Ins_Est() As String
            Get
                Return "Ins_Est"
            End Get
        End Property

        Public ReadOnly Property DataCad_Est() As String
            Get
                Return "DataCad_Est"
            End Get
        End Property

        Public ReadOnly Property Qtde_Est() As String
            Get
                Return "Qtde_Est"
            End Get
        End Property

        Public ReadOnly Property ValPrecoUnit_Est() As String
            Get
                Return "ValPrecoUnit_Est"
            End Get
        End Property

        Public ReadOnly Property Status_Est() As String
            Get
                Return "Status_Est"
            End Get
        End Property

        Public ReadOnly Property ControlaEst_Est() As String
            Get
                Return "ControlaEst_Est"
            End Get
        End Property

        Public ReadOnly Property NumOC_Est() As String
            Get
                Return "NumOC_Est"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constants used by IsColumnNull, SetColumnNull and the where, aggregate and join builders.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Const values are copied into the calling code at compile time. Callers in other
        ''' assemblies keep the old value until they are rebuilt.
        ''' </summary>
        Public Const Empresa_est As String = "Empresa_est"
        Public Const NumEst_Est As String = "NumEst_Est"
        Public Const NumProc_Est As String = "NumProc_Est"
        Public Const Obra_Est As String = "Obra_Est"
        Public Const NumCot_Est As String = "NumCot_Est"
        Public Const Ins_Est As String = "Ins_Est"
        Public Const DataCad_Est As String = "DataCad_Est"
        Public Const Qtde_Est As String = "Qtde_Est"
        Public Const ValPrecoUnit_Est As String = "ValPrecoUnit_Est"
        Public Const Status_Est As String = "Status_Est"
        Public Const ControlaEst_Est As String = "ControlaEst_Est"
        Public Const NumOC_Est As String = "NumOC_Est"
    End Class

    ''' <summary>
    ''' One Field slot per column, each passed to GetField together with the column name. All slots
    ''' start as Nothing.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Plain get and set around a backing field. The other eleven properties repeat this shape
        ''' for their own columns.
        ''' </summary>
        Public Property Empresa_est() As Field
            Get
                Return _Empresa_est
            End Get
            Set(ByVal value As Field)
                _Empresa_est = value
            End Set
        End Property
        Private _Empresa_est As Field

        Public Property NumEst_Est() As Field
            Get
                Return _NumEst_Est
            End Get
            Set(ByVal value As Field)
                _NumEst_Est = value
            End Set
        End Property
        Private _NumEst_Est As Field

        Public Property NumProc_Est() As Field
            Get
                Return _NumProc_Est
            End Get
            Set(ByVal value As Field)
                _NumProc_Est = value
            End Set
        End Property
        Private _NumProc_Est As Field

        Public Property Obra_Est() As Field
            Get
                Return _Obra_Est
            End Get
            Set(ByVal value As Field)
                _Obra_Est = value
            End Set
        End Property
        Private _Obra_Est As Field

        Public Property NumCot_Est() As Field
            Get
                Return _NumCot_Est
            End Get
            Set(ByVal value As Field)
                _NumCot_Est = value
            End Set
        End Property
        Private _NumCot_Est As Field

        Public Property Ins_Est() As Field
            Get
                Return _Ins_Est
            End Get
            Set(ByVal value As Field)
                _Ins_Est = value
            End Set
        End Property
        Private _Ins_Est As Field

        Public Property DataCad_Est() As Field
            Get
                Return _DataCad_Est
            End Get
            Set(ByVal value As Field)
                _DataCad_Est = value
            End Set
        End Property
        Private _DataCad_Est As Field

        Public Property Qtde_Est() As Field
            Get
                Return _Qtde_Est
            End Get
            Set(ByVal value As Field)
                _Qtde_Est = value
            End Set
        End Property
        Private _Qtde_Est As Field

        Public Property ValPrecoUnit_Est() As Field
            Get
                Return _ValPrecoUnit_Est
            End Get
            Set(ByVal value As Field)
                _ValPrecoUnit_Est = value
            End Set
        End Property
        Private _ValPrecoUnit_Est As Field

        Public Property Status_Est() As Field
            Get
                Return _Status_Est
            End Get
            Set(ByVal value As Field)
                _Status_Est = value
            End Set
        End Property
        Private _Status_Est As Field

        Public Property ControlaEst_Est() As Field
            Get
                Return _ControlaEst_Est
            End Get
            Set(ByVal value As Field)
                _ControlaEst_Est = value
            End Set
        End Property
        Private _ControlaEst_Est As Field

        Public Property NumOC_Est() As Field
            Get
                Return _NumOC_Est
            End Get
            Set(ByVal value As Field)
                _NumOC_Est = value
            End Set
        End Property
        Private _NumOC_Est As Field

    End Class

    ''' <summary>
    ''' Filter builder bound to one entity. Its conditions are stored in that entity's Query.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is stored so the tear-off can reach both its Query and its QuerySource when
        ''' registering a condition.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Every read of a TearOff property registers a new condition with the query, so reading
        ''' TearOff.Obra_Est twice adds two conditions. The column properties below read it once and
        ''' keep the result until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off is created once per WhereClause. Each of its properties still
                ' creates and registers a new condition whenever it is read.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Empresa_est() As WhereParameter
            Get
                If _Empresa_est_W Is Nothing Then
                    ' Only the first read goes through the tear-off and registers a condition.
                    ' Later reads return that same condition until WhereClauseReset.
                    _Empresa_est_W = TearOff.Empresa_est
                End If
                Return _Empresa_est_W
            End Get
        End Property
        Private _Empresa_est_W As WhereParameter = Nothing

        Public ReadOnly Property NumEst_Est() As WhereParameter
            Get
                If _NumEst_Est_W Is Nothing Then
                    _NumEst_Est_W = TearOff.NumEst_Est
                End If
                Return _NumEst_Est_W
            End Get
        End Property
        Private _NumEst_Est_W As WhereParameter = Nothing

        Public ReadOnly Property NumProc_Est() As WhereParameter
            Get
                If _NumProc_Est_W Is Nothing Then
                    _NumProc_Est_W = TearOff.NumProc_Est
                End If
                Return _NumProc_Est_W
            End Get
        End Property
        Private _NumProc_Est_W As WhereParameter = Nothing

        Public ReadOnly Property Obra_Est() As WhereParameter
            Get
                If _Obra_Est_W Is Nothing Then
                    _Obra_Est_W = TearOff.Obra_Est
                End If
                Return _Obra_Est_W
            End Get
        End Property
        Private _Obra_Est_W As WhereParameter = Nothing

        Public ReadOnly Property NumCot_Est() As WhereParameter
            Get
                If _NumCot_Est_W Is Nothing Then
                    _NumCot_Est_W = TearOff.NumCot_Est
                End If
                Return _NumCot_Est_W
            End Get
        End Property
        Private _NumCot_Est_W As WhereParameter = Nothing

        Public ReadOnly Property Ins_Est() As WhereParameter
            Get
                If _Ins_Est_W Is Nothing Then
                    _Ins_Est_W = TearOff.Ins_Est
                End If
                Return _Ins_Est_W
            End Get
        End Property
        Private _Ins_Est_W As WhereParameter = Nothing

        Public ReadOnly Property DataCad_Est() As WhereParameter
            Get
                If _DataCad_Est_W Is Nothing Then
                    _DataCad_Est_W = TearOff.DataCad_Est
                End If
                Return _DataCad_Est_W
            End Get
        End Property
        Private _DataCad_Est_W As WhereParameter = Nothing

        Public ReadOnly Property Qtde_Est() As WhereParameter
            Get
                If _Qtde_Est_W Is Nothing Then
                    _Qtde_Est_W = TearOff.Qtde_Est
                End If
                Return _Qtde_Est_W
            End Get
        End Property
        Private _Qtde_Est_W As WhereParameter = Nothing

        Public ReadOnly Property ValPrecoUnit_Est() As WhereParameter
            Get
                If _ValPrecoUnit_Est_W Is Nothing Then
                    _ValPrecoUnit_Est_W = TearOff.ValPrecoUnit_Est
                End If
                Return _ValPrecoUnit_Est_W
            End Get
        End Property
        Private _ValPrecoUnit_Est_W As WhereParameter = Nothing

        Public ReadOnly Property Status_Est() As WhereParameter
            Get
                If _Status_Est_W Is Nothing Then
                    _Status_Est_W = TearOff.Status_Est
                End If
                Return _Status_Est_W
            End Get
        End Property
        Private _Status_Est_W As WhereParameter = Nothing

        Public ReadOnly Property ControlaEst_Est() As WhereParameter
            Get
                If _ControlaEst_Est_W Is Nothing Then
                    _ControlaEst_Est_W = TearOff.ControlaEst_Est
                End If
                Return _ControlaEst_Est_W
            End Get
        End Property
        Private _ControlaEst_Est_W As WhereParameter = Nothing

        Public ReadOnly Property NumOC_Est() As WhereParameter
            Get
                If _NumOC_Est_W Is Nothing Then
                    _NumOC_Est_W = TearOff.NumOC_Est
                End If
                Return _NumOC_Est_W
            End Get
        End Property
        Private _NumOC_Est_W As WhereParameter = Nothing


        ''' <summary>
        ''' The cached parameters and the query's conditions are cleared together. Otherwise the
        ''' next read would either hand back a parameter the query no longer holds or leave the old
        ''' condition in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Dropping each cached condition makes the next column read go through the tear-off
            ' again and register a new condition.
            _Empresa_est_W = Nothing
            _NumEst_Est_W = Nothing
            _NumProc_Est_W = Nothing
            _Obra_Est_W = Nothing
            _NumCot_Est_W = Nothing
            _Ins_Est_W = Nothing
            _DataCad_Est_W = Nothing
            _Qtde_Est_W = Nothing
            _ValPrecoUnit_Est_W = Nothing
            _Status_Est_W = Nothing
            _ControlaEst_Est_W = Nothing
            _NumOC_Est_W = Nothing
            ' Conditions registered straight through TearOff, and not cached here, are removed by
            ' this flush as well.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Typed as BusinessEntity, so only its Query and QuerySource are used by this clause.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created lazily by the TearOff property and never reset, because it holds only the back
        ''' reference to this clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning clause so each property can reach that clause's entity, which is a
            ''' private member of WhereClause.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_est() As WhereParameter
                Get
                    ' Each condition gets the ColumnNames constant, a fresh parameter of the
                    ' column's type and the Equal operand.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_est, Parameters.Empresa_est, WhereParameter.Operand.Equal)
                    ' Each condition is attached to this entity's QuerySource and starts with the
                    ' Equal operand.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumEst_Est() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumEst_Est, Parameters.NumEst_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumProc_Est() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumProc_Est, Parameters.NumProc_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Obra_Est() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obra_Est, Parameters.Obra_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumCot_Est() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumCot_Est, Parameters.NumCot_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Ins_Est() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Ins_Est, Parameters.Ins_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DataCad_Est() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_Est, Parameters.DataCad_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Qtde_Est() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Qtde_Est, Parameters.Qtde_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property ValPrecoUnit_Est() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValPrecoUnit_Est, Parameters.ValPrecoUnit_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Status_Est() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Status_Est, Parameters.Status_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property ControlaEst_Est() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ControlaEst_Est, Parameters.ControlaEst_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumOC_Est() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumOC_Est, Parameters.NumOC_Est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            Private _clause As WhereClause
        End Class
    End Class

    ''' <summary>
    ''' Aggregate builder bound to one entity. Its aggregates are stored in that entity's Query.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' The entity is stored so the tear-off can reach its Query when adding an aggregate.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Every read of a TearOff property adds a new aggregate to the query. The column
        ''' properties below read it once and keep the result until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Empresa_est() As AggregateParameter
            Get
                If _Empresa_est_W Is Nothing Then
                    ' The first read adds an aggregate through the tear-off and caches it.
                    ' Repeated reads return the same AggregateParameter.
                    _Empresa_est_W = TearOff.Empresa_est
                End If
                Return _Empresa_est_W
            End Get
        End Property
        Private _Empresa_est_W As AggregateParameter = Nothing

        Public ReadOnly Property NumEst_Est() As AggregateParameter
            Get
                If _NumEst_Est_W Is Nothing Then
                    _NumEst_Est_W = TearOff.NumEst_Est
                End If
                Return _NumEst_Est_W
            End Get
        End Property
        Private _NumEst_Est_W As AggregateParameter = Nothing

        Public ReadOnly Property NumProc_Est() As AggregateParameter
            Get
                If _NumProc_Est_W Is Nothing Then
                    _NumProc_Est_W = TearOff.NumProc_Est
                End If
                Return _NumProc_Est_W
            End Get
        End Property
        Private _NumProc_Est_W As AggregateParameter = Nothing

        Public ReadOnly Property Obra_Est() As AggregateParameter
            Get
                If _Obra_Est_W Is Nothing Then
                    _Obra_Est_W = TearOff.Obra_Est
                End If
                Return _Obra_Est_W
            End Get
        End Property
        Private _Obra_Est_W As AggregateParameter = Nothing

        Public ReadOnly Property NumCot_Est() As AggregateParameter
            Get
                If _NumCot_Est_W Is Nothing Then
                    _NumCot_Est_W = TearOff.NumCot_Est
                End If
                Return _NumCot_Est_W
            End Get
        End Property
        Private _NumCot_Est_W As AggregateParameter = Nothing

        Public ReadOnly Property Ins_Est() As AggregateParameter
            Get
                If _Ins_Est_W Is Nothing Then
                    _Ins_Est_W = TearOff.Ins_Est
                End If
                Return _Ins_Est_W
            End Get
        End Property
        Private _Ins_Est_W As AggregateParameter = Nothing

        Public ReadOnly Property DataCad_Est() As AggregateParameter
            Get
                If _DataCad_Est_W Is Nothing Then
                    _DataCad_Est_W = TearOff.DataCad_Est
                End If
                Return _DataCad_Est_W
            End Get
        End Property
        Private _DataCad_Est_W As AggregateParameter = Nothing

        Public ReadOnly Property Qtde_Est() As AggregateParameter
            Get
                If _Qtde_Est_W Is Nothing Then
                    _Qtde_Est_W = TearOff.Qtde_Est
                End If
                Return _Qtde_Est_W
            End Get
        End Property
        Private _Qtde_Est_W As AggregateParameter = Nothing

        Public ReadOnly Property ValPrecoUnit_Est() As AggregateParameter
            Get
                If _ValPrecoUnit_Est_W Is Nothing Then
                    _ValPrecoUnit_Est_W = TearOff.ValPrecoUnit_Est
                End If
                Return _ValPrecoUnit_Est_W
            End Get
        End Property
        Private _ValPrecoUnit_Est_W As AggregateParameter = Nothing

        Public ReadOnly Property Status_Est() As AggregateParameter
            Get
                If _Status_Est_W Is Nothing Then
                    _Status_Est_W = TearOff.Status_Est
                End If
                Return _Status_Est_W
            End Get
        End Property
        Private _Status_Est_W As AggregateParameter = Nothing

        Public ReadOnly Property ControlaEst_Est() As AggregateParameter
            Get
                If _ControlaEst_Est_W Is Nothing Then
                    _ControlaEst_Est_W = TearOff.ControlaEst_Est
                End If
                Return _ControlaEst_Est_W
            End Get
        End Property
        Private _ControlaEst_Est_W As AggregateParameter = Nothing

        Public ReadOnly Property NumOC_Est() As AggregateParameter
            Get
                If _NumOC_Est_W Is Nothing Then
                    _NumOC_Est_W = TearOff.NumOC_Est
                End If
                Return _NumOC_Est_W
            End Get
        End Property
        Private _NumOC_Est_W As AggregateParameter = Nothing


        ''' <summary>
        ''' The cached parameters and the query's aggregates are cleared together, so the next read
        ''' registers a new aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Clearing the cache first means the next column read adds a new aggregate instead of
            ' returning one the flushed query no longer holds.
            _Empresa_est_W = Nothing
            _NumEst_Est_W = Nothing
            _NumProc_Est_W = Nothing
            _Obra_Est_W = Nothing
            _NumCot_Est_W = Nothing
            _Ins_Est_W = Nothing
            _DataCad_Est_W = Nothing
            _Qtde_Est_W = Nothing
            _ValPrecoUnit_Est_W = Nothing
            _Status_Est_W = Nothing
            _ControlaEst_Est_W = Nothing
            _NumOC_Est_W = Nothing
            ' Removes every aggregate from the Query, including those added directly through
            ' TearOff.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the owning clause so each property can reach that clause's entity Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_est() As AggregateParameter
                Get
                    ' Unlike the where tear-off, AddAggregateParameter gets no QuerySource. Only
                    ' the column name and a fresh parameter identify the aggregate.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_est, Parameters.Empresa_est)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumEst_Est() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumEst_Est, Parameters.NumEst_Est)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumProc_Est() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_Est, Parameters.NumProc_Est)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Obra_Est() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Est, Parameters.Obra_Est)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumCot_Est() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_Est, Parameters.NumCot_Est)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Ins_Est() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Ins_Est, Parameters.Ins_Est)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property DataCad_Est() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Est, Parameters.DataCad_Est)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Qtde_Est() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_Est, Parameters.Qtde_Est)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property ValPrecoUnit_Est() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.ValPrecoUnit_Est, Parameters.ValPrecoUnit_Est)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Status_Est() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Status_Est, Parameters.Status_Est)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property ControlaEst_Est() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.ControlaEst_Est, Parameters.ControlaEst_Est)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumOC_Est() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumOC_Est, Parameters.NumOC_Est)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. All conditions and result columns are stored there, not in this
    ''' object.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Holds the JoinParameter that stores this join's conditions and result columns. Two
        ''' JoinClause objects made over the same JoinParameter share them.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off wraps the JoinParameter directly, not this JoinClause, so it writes
                ' into the shared conditions.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The column name is passed on unchanged to the JoinParameter's result-column list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Empties only the result-column list. The join conditions are left in place.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Both the stored conditions and the twelve cached properties are cleared. If the cache
        ''' were kept, a later read would return a condition the JoinParameter no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_est_J = Nothing
            Me._NumEst_Est_J = Nothing
            Me._NumProc_Est_J = Nothing
            Me._Obra_Est_J = Nothing
            Me._NumCot_Est_J = Nothing
            Me._Ins_Est_J = Nothing
            Me._DataCad_Est_J = Nothing
            Me._Qtde_Est_J = Nothing
            Me._ValPrecoUnit_Est_J = Nothing
            Me._Status_Est_J = Nothing
            Me._ControlaEst_Est_J = Nothing
            Me._NumOC_Est_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition stored under a key derived from the source clause and column. An
        ''' existing condition is returned as it is, and the Operand argument is then ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim result As JoinCondition
            Dim LeftResult As String

            ' Caso esteja executando uma união com e mesma tabela
            If FromJoinClause Is Nothing Then
                ' With no source clause the key is the bare column name. For "@Obra_Est" that
                ' gives "Obra_Est", the same key the tear-off Obra_Est uses, so both return one
                ' shared condition.
                LeftResult = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose alias is "E" and parameter "@Obra_Est", the key
                ' becomes "[E].[Obra_Est]".
                LeftResult = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            'Caso esteja executando uma união com a mesma coluna de outra tabela
            If Me._joinparameter.JoinConditions.ContainsKey(LeftResult) Then
                ' A second call with the same key returns the stored condition unchanged, whatever
                ' operand is passed.
                result = Me._joinparameter.JoinConditions(LeftResult)
            Else
                ' The new condition takes the key as its first argument and Nothing as its last,
                ' where the tear-off conditions pass "FEstoque".
                result = New JoinCondition(LeftResult, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(result)
            End If

            Return result

        End Function

        Public ReadOnly Property Empresa_est() As JoinCondition
            Get
                If _Empresa_est_J Is Nothing Then
                    ' The first read creates or finds the condition through the tear-off. Later
                    ' reads return the cached one until ClearJoinConditions.
                    _Empresa_est_J = TearOff.Empresa_est
                End If
                Return _Empresa_est_J
            End Get
        End Property
        Private _Empresa_est_J As JoinCondition = Nothing

        Public ReadOnly Property NumEst_Est() As JoinCondition
            Get
                If _NumEst_Est_J Is Nothing Then
                    _NumEst_Est_J = TearOff.NumEst_Est
                End If
                Return _NumEst_Est_J
            End Get
        End Property
        Private _NumEst_Est_J As JoinCondition = Nothing

        Public ReadOnly Property NumProc_Est() As JoinCondition
            Get
                If _NumProc_Est_J Is Nothing Then
                    _NumProc_Est_J = TearOff.NumProc_Est
                End If
                Return _NumProc_Est_J
            End Get
        End Property
        Private _NumProc_Est_J As JoinCondition = Nothing

        Public ReadOnly Property Obra_Est() As JoinCondition
            Get
                If _Obra_Est_J Is Nothing Then
                    _Obra_Est_J = TearOff.Obra_Est
                End If
                Return _Obra_Est_J
            End Get
        End Property
        Private _Obra_Est_J As JoinCondition = Nothing

        Public ReadOnly Property NumCot_Est() As JoinCondition
            Get
                If _NumCot_Est_J Is Nothing Then
                    _NumCot_Est_J = TearOff.NumCot_Est
                End If
                Return _NumCot_Est_J
            End Get
        End Property
        Private _NumCot_Est_J As JoinCondition = Nothing

        Public ReadOnly Property Ins_Est() As JoinCondition
            Get
                If _Ins_Est_J Is Nothing Then
                    _Ins_Est_J = TearOff.Ins_Est
                End If
                Return _Ins_Est_J
            End Get
        End Property
        Private _Ins_Est_J As JoinCondition = Nothing

        Public ReadOnly Property DataCad_Est() As JoinCondition
            Get
                If _DataCad_Est_J Is Nothing Then
                    _DataCad_Est_J = TearOff.DataCad_Est
                End If
                Return _DataCad_Est_J
            End Get
        End Property
        Private _DataCad_Est_J As JoinCondition = Nothing

        Public ReadOnly Property Qtde_Est() As JoinCondition
            Get
                If _Qtde_Est_J Is Nothing Then
                    _Qtde_Est_J = TearOff.Qtde_Est
                End If
                Return _Qtde_Est_J
            End Get
        End Property
        Private _Qtde_Est_J As JoinCondition = Nothing

        Public ReadOnly Property ValPrecoUnit_Est() As JoinCondition
            Get
                If _ValPrecoUnit_Est_J Is Nothing Then
                    _ValPrecoUnit_Est_J = TearOff.ValPrecoUnit_Est
                End If
                Return _ValPrecoUnit_Est_J
            End Get
        End Property
        Private _ValPrecoUnit_Est_J As JoinCondition = Nothing

        Public ReadOnly Property Status_Est() As JoinCondition
            Get
                If _Status_Est_J Is Nothing Then
                    _Status_Est_J = TearOff.Status_Est
                End If
                Return _Status_Est_J
            End Get
        End Property
        Private _Status_Est_J As JoinCondition = Nothing

        Public ReadOnly Property ControlaEst_Est() As JoinCondition
            Get
                If _ControlaEst_Est_J Is Nothing Then
                    _ControlaEst_Est_J = TearOff.ControlaEst_Est
                End If
                Return _ControlaEst_Est_J
            End Get
        End Property
        Private _ControlaEst_Est_J As JoinCondition = Nothing

        Public ReadOnly Property NumOC_Est() As JoinCondition
            Get
                If _NumOC_Est_J Is Nothing Then
                    _NumOC_Est_J = TearOff.NumOC_Est
                End If
                Return _NumOC_Est_J
            End Get
        End Property
        Private _NumOC_Est_J As JoinCondition = Nothing


        ''' <summary>
        ''' Shared store of conditions and result columns for this join.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Named clause, but it holds the JoinParameter itself, whose JoinConditions every
            ''' property reads and writes.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The join tear-off first looks up JoinConditions by the bare column name, so repeated
            ''' reads return the same condition.
            ''' </summary>
            Public ReadOnly Property Empresa_est() As JoinCondition
                Get
                    Dim result As JoinCondition
                    ' The lookup key is the bare column name. A condition added earlier by
                    ' AddJoinCondition without a source clause is found and reused here.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_est) Then
                        result = Me._clause.JoinConditions(ColumnNames.Empresa_est)
                    Else
                        ' A new condition uses the Equal operand and "FEstoque" as its last
                        ' argument, and is stored in the JoinParameter under the column name.
                        result = New JoinCondition(ColumnNames.Empresa_est, Parameters.Empresa_est, "", WhereParameter.Operand.Equal, False, Nothing, "FEstoque")
                        Me._clause.AddJoinCondition(result)
                    End If

                    Return result
                End Get
            End Property

            Public ReadOnly Property NumEst_Est() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEst_Est) Then
                        result = Me._clause.JoinConditions(ColumnNames.NumEst_Est)
                    Else
                        result = New JoinCondition(ColumnNames.NumEst_Est, Parameters.NumEst_Est, "", WhereParameter.Operand.Equal, False, Nothing, "FEstoque")
                        Me._clause.AddJoinCondition(result)
                    End If

                    Return result
                End Get
            End Property

            Public ReadOnly Property NumProc_Est() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_Est) Then
                        result = Me._clause.JoinConditions(ColumnNames.NumProc_Est)
                    Else
                        result = New JoinCondition(ColumnNames.NumProc_Est, Parameters.NumProc_Est, "", WhereParameter.Operand.Equal, False, Nothing, "FEstoque")
                        Me._clause.AddJoinCondition(result)
                    End If

                    Return result
                End Get
            End Property

            Public ReadOnly Property Obra_Est() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_Est) Then
                        result = Me._clause.JoinConditions(ColumnNames.Obra_Est)
                    Else
                        result = New JoinCondition(ColumnNames.Obra_Est, Parameters.Obra_Est, "", WhereParameter.Operand.Equal, False, Nothing, "FEstoque")
                        Me._clause.AddJoinCondition(result)
                    End If

                    Return result
                End Get
            End Property

            Public ReadOnly Property NumCot_Est() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCot_Est) Then
                        result = Me._clause.JoinConditions(ColumnNames.NumCot_Est)
                    Else
                        result = New JoinCondition(ColumnNames.NumCot_Est, Parameters.NumCot_Est, "", WhereParameter.Operand.Equal, False, Nothing, "FEstoque")
                        Me._clause.AddJoinCondition(result)
                    End If

                    Return result
                End Get
            End Property

            Public ReadOnly Property Ins_Est() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ins_Est) Then
                        result = Me._clause.JoinConditions(ColumnNames.Ins_Est)
                    Else
                        result = New JoinCondition(ColumnNames.Ins_Est, Parameters.Ins_Est, "", WhereParameter.Operand.Equal, False, Nothing, "FEstoque")
                        Me._clause.AddJoinCondition(result)
                    End If

                    Return result
                End Get
            End Property

            Public ReadOnly Property DataCad_Est() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Est) Then
                        result = Me._clause.JoinConditions(ColumnNames.DataCad_Est)
                    Else
                        result = New JoinCondition(ColumnNames.DataCad_Est, Parameters.DataCad_Est, "", WhereParameter.Operand.Equal, False, Nothing, "FEstoque")
                        Me._clause.AddJoinCondition(result)
                    End If

                    Return result
                End Get
            End Property

            Public ReadOnly Property Qtde_Est() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_Est) Then
                        result = Me._clause.JoinConditions(ColumnNames.Qtde_Est)
                    Else
                        result = New JoinCondition(ColumnNames.Qtde_Est, Parameters.Qtde_Est, "", WhereParameter.Operand.Equal, False, Nothing, "FEstoque")
                        Me._clause.AddJoinCondition(result)
                    End If

                    Return result
                End Get
            End Property

            Public ReadOnly Property ValPrecoUnit_Est() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValPrecoUnit_Est) Then
                        result = Me._clause.JoinConditions(ColumnNames.ValPrecoUnit_Est)
                    Else
                        result = New JoinCondition(ColumnNames.ValPrecoUnit_Est, Parameters.ValPrecoUnit_Est, "", WhereParameter.Operand.Equal, False, Nothing, "FEstoque")
                        Me._clause.AddJoinCondition(result)
                    End If

                    Return result
                End Get
            End Property

            Public ReadOnly Property Status_Est() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_Est) Then
                        result = Me._clause.JoinConditions(ColumnNames.Status_Est)
                    Else
                        result = New JoinCondition(ColumnNames.Status_Est, Parameters.Status_Est, "", WhereParameter.Operand.Equal, False, Nothing, "FEstoque")
                        Me._clause.AddJoinCondition(result)
                    End If

                    Return result
                End Get
            End Property

            Public ReadOnly Property ControlaEst_Est() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ControlaEst_Est) Then
                        result = Me._clause.JoinConditions(ColumnNames.ControlaEst_Est)
                    Else
                        result = New JoinCondition(ColumnNames.ControlaEst_Est, Parameters.ControlaEst_Est, "", WhereParameter.Operand.Equal, False, Nothing, "FEstoque")
                        Me._clause.AddJoinCondition(result)
                    End If

                    Return result
                End Get
            End Property

            Public ReadOnly Property NumOC_Est() As JoinCondition
                Get
                    Dim result As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumOC_Est) Then
                        result = Me._clause.JoinConditions(ColumnNames.NumOC_Est)
                    Else
                        result = New JoinCondition(ColumnNames.NumOC_Est, Parameters.NumOC_Est, "", WhereParameter.Operand.Equal, False, Nothing, "FEstoque")
                        Me._clause.AddJoinCondition(result)
                    End If

                    Return result
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Passed to Query.SetJoins by the Joins property. Every joined alias added to this list is
    ''' then visible to the query.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' An unknown alias returns Nothing. Each read wraps the stored JoinParameter in a new
        ''' JoinClause, so values cached on one wrapper are not seen through another. The conditions
        ''' themselves live in the shared JoinParameter.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an alias that was never added returns Nothing
                ' instead of reaching the base indexer.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

End Class
