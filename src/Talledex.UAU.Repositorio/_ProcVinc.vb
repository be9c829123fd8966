' Maps the eleven-column ProcVinc table onto an entity built on SqlClientEntity, with one current
' row read and written through the base class. LoadAll and LoadByPrimaryKey fill the rows. Typed
' properties and their s_ string twins move values in and out of the current row. AddNew, Insert
' and Alter validate a ProcVincInfo before handing it to the base class, and Delete also removes
' the matching row from the loaded rows. The GetInsertCommand, GetUpdateCommand and
' GetDeleteCommand overrides build parameterized statements from the shared Parameters
' definitions. The nested WhereClause, AggregateClause and JoinClause classes register conditions
' on the base Query object, and those conditions stay there until the matching reset or clear
' call.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so it is used through a subclass; the Delete overload that takes a
''' ProcVincInfo creates a ProcVinc, which is such a subclass.
''' </summary>
Public MustInherit Class _ProcVinc
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name placed into every statement built below and passed with
        ' each registered WhereParameter, so changing it retargets all of them at once.
        Me.QuerySource = "ProcVinc"
    End Sub

    Public Overrides Sub AddNew()
        ' Forwards to the base AddNew without other work; the overload that takes a ProcVincInfo
        ' adds the validate-and-upsert logic.
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' No placeholders appear in the SELECT below, so Nothing is passed in place of a parameter
        ' dictionary.
        Dim parametros As System.Collections.Specialized.ListDictionary = Nothing
        ' The table name is concatenated without brackets here, unlike the other statements in
        ' this class, which wrap it in square brackets.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The arguments come in alphabetical order, the same order GetPrimaryKeyFields returns, not
    ''' table column order. Callers pass them by position, and five are String and four are Integer,
    ''' so a swap between two of the same type compiles and silently loads the wrong row.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey( _
        ByVal Comp_PrVinc As String, _
        ByVal Contrato_PrVinc As Integer, _
        ByVal Empresa_PrVinc As Int16, _
        ByVal InsumoPL_PrVinc As String, _
        ByVal InsumoProc_PrVinc As String, _
        ByVal Item_PrVinc As String, _
        ByVal NumProcVinc_PrVinc As Integer, _
        ByVal NumProc_PrVinc As Integer, _
        ByVal Obra_PrVinc As String, _
        ByVal PLMes_PrVinc As DateTime, _
        ByVal Prod_PrVinc As Integer) As Boolean

        ' The dictionary pairs each Parameter definition with its argument value and is handed
        ' both to the declaration builder and to LoadFromSql.
        Dim parametros As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
        Dim strCriterio As String = ""

        ' Entries are added in table column order, the same order CreateParameters and
        ' GetDeleteCommand use, even though the method arguments arrive alphabetically.
        parametros.Add(Parameters.Empresa_PrVinc, Empresa_PrVinc)
        parametros.Add(Parameters.Obra_PrVinc, Obra_PrVinc)
        parametros.Add(Parameters.NumProc_PrVinc, NumProc_PrVinc)
        parametros.Add(Parameters.InsumoProc_PrVinc, InsumoProc_PrVinc)
        parametros.Add(Parameters.Item_PrVinc, Item_PrVinc)
        parametros.Add(Parameters.Prod_PrVinc, Prod_PrVinc)
        parametros.Add(Parameters.Contrato_PrVinc, Contrato_PrVinc)
        parametros.Add(Parameters.Comp_PrVinc, Comp_PrVinc)
        parametros.Add(Parameters.InsumoPL_PrVinc, InsumoPL_PrVinc)
        parametros.Add(Parameters.PLMes_PrVinc, PLMes_PrVinc)
        parametros.Add(Parameters.NumProcVinc_PrVinc, NumProcVinc_PrVinc)

        ' CriaDeclaracaoParametros builds text from the dictionary, and that text is placed ahead
        ' of the SELECT, so the command sent is that prefix followed by the query.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' strCriterio is still empty at this point, so nothing is added after WHERE yet; the real
        ' criteria are attached at the LoadFromSql call.
        strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strCriterio
        ' GetWherePrimaryKey supplies the key comparison that completes the dangling WHERE. The
        ' final text is the declaration prefix, then "SELECT * FROM [ProcVinc] WHERE ", then this
        ' criterion.
        strCriterio = GetWherePrimaryKey()

        ' Returns whatever Boolean LoadFromSql reports, so the caller learns the outcome of the
        ' load from the base class alone.
        Return MyBase.LoadFromSql(strSQL + strCriterio, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Holds the one ProcVincColumnNames instance handed out by ColumnNamesCOM; it stays Nothing
    ''' until the first call.
    ''' </summary>
    Private ald As ProcVincColumnNames
    ''' <summary>
    ''' Gives COM callers the column names through an instance, because the nested ColumnNames class
    ''' exposes them only as constants and is hidden from COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As ProcVincColumnNames
        If ald Is Nothing Then ald = New ProcVincColumnNames
        Return ald
    End Function

    ''' <summary>
    ''' Each typed property passes the cached Field slot from fields and the matching ColumnNames
    ''' constant to GetField, then reads or writes through the base accessor for that data type. The
    ''' other ten typed properties below follow the same pattern.
    ''' </summary>
    Public Overridable Property Empresa_PrVinc() As Int16
        Get
            ' Empresa_PrVinc is the only Int16 column, so it goes through GetShort and SetShort
            ' rather than the Integer accessors.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_PrVinc, ColumnNames.Empresa_PrVinc))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_PrVinc, ColumnNames.Empresa_PrVinc), Value)
        End Set
    End Property
    Public Overridable Property Obra_PrVinc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_PrVinc, ColumnNames.Obra_PrVinc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_PrVinc, ColumnNames.Obra_PrVinc), Value)
        End Set
    End Property
    Public Overridable Property NumProc_PrVinc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc_PrVinc, ColumnNames.NumProc_PrVinc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc_PrVinc, ColumnNames.NumProc_PrVinc), Value)
        End Set
    End Property
    Public Overridable Property InsumoProc_PrVinc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.InsumoProc_PrVinc, ColumnNames.InsumoProc_PrVinc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.InsumoProc_PrVinc, ColumnNames.InsumoProc_PrVinc), Value)
        End Set
    End Property
    Public Overridable Property Item_PrVinc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Item_PrVinc, ColumnNames.Item_PrVinc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Item_PrVinc, ColumnNames.Item_PrVinc), Value)
        End Set
    End Property
    Public Overridable Property Prod_PrVinc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_PrVinc, ColumnNames.Prod_PrVinc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_PrVinc, ColumnNames.Prod_PrVinc), Value)
        End Set
    End Property
    Public Overridable Property Contrato_PrVinc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_PrVinc, ColumnNames.Contrato_PrVinc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_PrVinc, ColumnNames.Contrato_PrVinc), Value)
        End Set
    End Property
    Public Overridable Property Comp_PrVinc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Comp_PrVinc, ColumnNames.Comp_PrVinc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Comp_PrVinc, ColumnNames.Comp_PrVinc), Value)
        End Set
    End Property
    Public Overridable Property InsumoPL_PrVinc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.InsumoPL_PrVinc, ColumnNames.InsumoPL_PrVinc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.InsumoPL_PrVinc, ColumnNames.InsumoPL_PrVinc), Value)
        End Set
    End Property
    ''' <summary>
    ''' PLMes_PrVinc is the only DateTime column; ValidaDadosNotNull treats the default DateTime
    ''' value of this property's data as missing.
    ''' </summary>
    Public Overridable Property PLMes_PrVinc() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.PLMes_PrVinc, ColumnNames.PLMes_PrVinc))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.PLMes_PrVinc, ColumnNames.PLMes_PrVinc), Value)
        End Set
    End Property
    Public Overridable Property NumProcVinc_PrVinc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProcVinc_PrVinc, ColumnNames.NumProcVinc_PrVinc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumProcVinc_PrVinc, ColumnNames.NumProcVinc_PrVinc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Each s_ property gives a string view of one column. The getter returns String.Empty when the
    ''' column is NULL and the base class's text form otherwise. The setter maps String.Empty to
    ''' NULL and any other text to a converted value. The remaining ten s_ properties repeat this
    ''' pattern.
    ''' </summary>
    Public Overridable Property s_Empresa_PrVinc() As String
        Get
            ' The NULL test runs first, so the typed getter is never reached for a NULL column
            ' through this property.
            If MyBase.IsColumnNull(ColumnNames.Empresa_PrVinc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_PrVinc, ColumnNames.Empresa_PrVinc))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, the = operator treats a Nothing string as equal to String.Empty, so
            ' assigning Nothing also sets the column to NULL.
            If Value = String.Empty Then
                MyBase.SetColumnNull(ColumnNames.Empresa_PrVinc)
            Else
                ' The text is converted with SetShortAsString and then assigned through the typed
                ' property, so the write uses the same GetField path as a direct assignment to
                ' Empresa_PrVinc.
                Me.Empresa_PrVinc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Obra_PrVinc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_PrVinc) Then
                Return String.Empty
            Else
                ' For string columns the text form goes through GetStringAsString, so
                ' s_Obra_PrVinc returns String.Empty both for a NULL column and for a stored empty
                ' string.
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_PrVinc, ColumnNames.Obra_PrVinc))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                MyBase.SetColumnNull(ColumnNames.Obra_PrVinc)
            Else
                ' A non-empty value is passed through SetStringAsString before the typed setter;
                ' only String.Empty and Nothing take the NULL branch above.
                Me.Obra_PrVinc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumProc_PrVinc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProc_PrVinc) Then
                Return String.Empty
            Else
                ' Integer columns are formatted by GetIntegerAsString; the same call is used for
                ' Prod_PrVinc, Contrato_PrVinc and NumProcVinc_PrVinc below.
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProc_PrVinc, ColumnNames.NumProc_PrVinc))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                MyBase.SetColumnNull(ColumnNames.NumProc_PrVinc)
            Else
                ' SetIntegerAsString converts the text before the typed setter stores it, and the
                ' four Integer s_ setters share this step.
                Me.NumProc_PrVinc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_InsumoProc_PrVinc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.InsumoProc_PrVinc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.InsumoProc_PrVinc, ColumnNames.InsumoProc_PrVinc))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                MyBase.SetColumnNull(ColumnNames.InsumoProc_PrVinc)
            Else
                Me.InsumoProc_PrVinc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Item_PrVinc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Item_PrVinc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_PrVinc, ColumnNames.Item_PrVinc))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                MyBase.SetColumnNull(ColumnNames.Item_PrVinc)
            Else
                Me.Item_PrVinc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Prod_PrVinc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Prod_PrVinc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Prod_PrVinc, ColumnNames.Prod_PrVinc))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                MyBase.SetColumnNull(ColumnNames.Prod_PrVinc)
            Else
                Me.Prod_PrVinc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Contrato_PrVinc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Contrato_PrVinc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_PrVinc, ColumnNames.Contrato_PrVinc))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                MyBase.SetColumnNull(ColumnNames.Contrato_PrVinc)
            Else
                Me.Contrato_PrVinc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Comp_PrVinc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Comp_PrVinc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Comp_PrVinc, ColumnNames.Comp_PrVinc))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                MyBase.SetColumnNull(ColumnNames.Comp_PrVinc)
            Else
                Me.Comp_PrVinc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_InsumoPL_PrVinc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.InsumoPL_PrVinc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.InsumoPL_PrVinc, ColumnNames.InsumoPL_PrVinc))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                MyBase.SetColumnNull(ColumnNames.InsumoPL_PrVinc)
            Else
                Me.InsumoPL_PrVinc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_PLMes_PrVinc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PLMes_PrVinc) Then
                Return String.Empty
            Else
                ' The date column's text comes from GetDateTimeAsString, so its format is set by
                ' the base class rather than here.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.PLMes_PrVinc, ColumnNames.PLMes_PrVinc))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                MyBase.SetColumnNull(ColumnNames.PLMes_PrVinc)
            Else
                ' SetDateTimeAsString converts the text into a DateTime before PLMes_PrVinc stores
                ' it through the typed setter.
                Me.PLMes_PrVinc = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumProcVinc_PrVinc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProcVinc_PrVinc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProcVinc_PrVinc, ColumnNames.NumProcVinc_PrVinc))
            End If
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                MyBase.SetColumnNull(ColumnNames.NumProcVinc_PrVinc)
            Else
                Me.NumProcVinc_PrVinc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Cached WhereClause for this entity; it holds the WhereParameter objects it created, so they
    ''' persist between reads of Where.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Created on first access and bound to this entity, so conditions it registers go
                ' onto this entity's Query object.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Cached AggregateClause, created on first access and kept for the life of the entity, like
    ''' the WhereClause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds the INSERT from the same parameter list CreateParameters fills, so the column list
    ''' and the placeholders always line up by position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As Command = New Command
        Dim strCampos As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim strParametros As System.Text.StringBuilder = New System.Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' For each parameter, stripping "@" from its name gives the bracketed column name; for
        ' example, "@Obra_PrVinc" becomes "[Obra_PrVinc],". One "?," placeholder is added per
        ' parameter, so values bind by position.
        For Each p As Parameter In cmd.Parameters
            strCampos.Append("[")
            strCampos.Append(p.Name.Replace("@", ""))
            strCampos.Append("],")

            strParametros.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With the eleven parameters, the result
        ' is "INSERT INTO [ProcVinc] ([Empresa_PrVinc],...,[NumProcVinc_PrVinc]) VALUES
        ' (?,?,?,?,?,?,?,?,?,?,?)" followed by two spaces.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            Me.QuerySource, _
            strCampos.ToString(0, strCampos.Length - 1), _
            strParametros.ToString(0, strParametros.Length - 1))

        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        ' GetSQLUpdate in the base class builds the UPDATE text from the eleven parameters just
        ' appended, so their order here is the order it receives.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As Command = New Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The eleven key parameters are appended by hand in the same order CreateParameters uses.
        ' Any change to one list has to be copied to the other so both commands bind values the
        ' same way.
        cmd.Parameters.Append(Parameters.Empresa_PrVinc)
        cmd.Parameters.Append(Parameters.Obra_PrVinc)
        cmd.Parameters.Append(Parameters.NumProc_PrVinc)
        cmd.Parameters.Append(Parameters.InsumoProc_PrVinc)
        cmd.Parameters.Append(Parameters.Item_PrVinc)
        cmd.Parameters.Append(Parameters.Prod_PrVinc)
        cmd.Parameters.Append(Parameters.Contrato_PrVinc)
        cmd.Parameters.Append(Parameters.Comp_PrVinc)
        cmd.Parameters.Append(Parameters.InsumoPL_PrVinc)
        cmd.Parameters.Append(Parameters.PLMes_PrVinc)
        cmd.Parameters.Append(Parameters.NumProcVinc_PrVinc)

        ' CommandText starts with the declaration text built from the parameters, and the DELETE
        ' statement is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + _
            Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Appends all eleven column parameters in table order. GetInsertCommand derives its column
    ''' list and placeholders from this order, and GetUpdateCommand passes the same list to
    ''' GetSQLUpdate.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_PrVinc)
        cmd.Parameters.Append(Parameters.Obra_PrVinc)
        cmd.Parameters.Append(Parameters.NumProc_PrVinc)
        cmd.Parameters.Append(Parameters.InsumoProc_PrVinc)
        cmd.Parameters.Append(Parameters.Item_PrVinc)
        cmd.Parameters.Append(Parameters.Prod_PrVinc)
        cmd.Parameters.Append(Parameters.Contrato_PrVinc)
        cmd.Parameters.Append(Parameters.Comp_PrVinc)
        cmd.Parameters.Append(Parameters.InsumoPL_PrVinc)
        cmd.Parameters.Append(Parameters.PLMes_PrVinc)
        cmd.Parameters.Append(Parameters.NumProcVinc_PrVinc)

    End Sub

    ''' <summary>
    ''' Lists the eleven key columns in alphabetical order, matching the argument order of
    ''' LoadByPrimaryKey and of the Delete overload that takes key values.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Comp_PrVinc", "Contrato_PrVinc", "Empresa_PrVinc", "InsumoPL_PrVinc", "InsumoProc_PrVinc", "Item_PrVinc", "NumProcVinc_PrVinc", "NumProc_PrVinc", "Obra_PrVinc", "PLMes_PrVinc", "Prod_PrVinc"}
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward Index times. The cost grows with
    ''' Index. An Index of zero or less goes to the first row. An Index of RowCount or more
    ''' leaves the cursor on the last row. For example, with RowCount 3, Index 2 makes two
    ''' MoveNext calls and lands on the third row, while Index 5 makes two and ends on the last
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' With RowCount 0 and Index 0, this branch runs: the loop 0 To -2 runs no times, so only
        ' Rewind happens.
        If Index >= Me.RowCount Then
            MyBase.Rewind()
            ' The loop runs RowCount - 1 times; for example, RowCount 4 gives three MoveNext calls
            ' from the first row, which reach the fourth.
            For i As Integer = 0 To Me.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Runs Index times from the first row; Index 1 gives one MoveNext and lands on the
            ' second row.
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub


    ''' <summary>
    ''' Cached JoinsProxy; it stays Nothing until Joins is read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' The proxy is registered with the Query object only once, when it is created, so
                ' later reads return the same registered proxy.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' One MyFields instance per entity. Its slots are passed to GetField together with the column
    ''' name by every typed property.
    ''' </summary>
    Private fields As New MyFields()

    Private Sub ValidaDados(ByVal objProcVincInfo As ProcVincInfo)
        Try
            ' Validation is delegated to ValidaDadosNotNull. The Catch only rethrows with Throw,
            ' which keeps the original exception and its stack trace.
            ValidaDadosNotNull(objProcVincInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Comp_PrVinc As String, _
    ByVal Contrato_PrVinc As Integer, _
    ByVal Empresa_PrVinc As Int16, _
    ByVal InsumoPL_PrVinc As String, _
    ByVal InsumoProc_PrVinc As String, _
    ByVal Item_PrVinc As String, _
    ByVal NumProcVinc_PrVinc As Integer, _
    ByVal NumProc_PrVinc As Integer, _
    ByVal Obra_PrVinc As String, _
    ByVal PLMes_PrVinc As DateTime, _
    ByVal Prod_PrVinc As Integer)

    End Sub

    ''' <summary>
    ''' Collects the names of every missing required value into one comma-separated string, so a
    ''' single exception reports all of them instead of only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objProcVincInfo As ProcVincInfo)

        Dim stNulos As String = ""
        Try

            ' Only the five String key fields and the date are checked. The Int16 and Integer
            ' fields are value types and cannot be Nothing, so a zero value passes. An empty
            ' string is not Nothing, so "" also passes here.
            If objProcVincInfo.Obra_PrVinc Is Nothing Then

                stNulos += "Obra_PrVinc,"

            End If

            If objProcVincInfo.InsumoProc_PrVinc Is Nothing Then

                stNulos += "InsumoProc_PrVinc,"

            End If

            If objProcVincInfo.Item_PrVinc Is Nothing Then

                stNulos += "Item_PrVinc,"

            End If

            If objProcVincInfo.Comp_PrVinc Is Nothing Then

                stNulos += "Comp_PrVinc,"

            End If

            If objProcVincInfo.InsumoPL_PrVinc Is Nothing Then

                stNulos += "InsumoPL_PrVinc,"

            End If

            ' The literal #12:00:00 AM# is midnight on 1 January of year 1, the default DateTime
            ' value, so a ProcVincInfo whose date was never assigned is reported as missing.
            If objProcVincInfo.PLMes_PrVinc = #12:00:00 AM# Then

                stNulos += "PLMes_PrVinc,"

            End If

            ' For example, if Obra_PrVinc and Comp_PrVinc are Nothing, stNulos is
            ' "Obra_PrVinc,Comp_PrVinc," with a trailing comma, and that string goes to
            ' ExceptionValoresInvalidos as its second argument.
            If stNulos <> "" Then

                Throw New ExceptionValoresInvalidos("", stNulos)

            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Validates the data, then either adds a new row or reuses a loaded row with the same key, and
    ''' writes all eleven values into whichever row is current. This works as an upsert against the
    ''' rows already loaded, not against the database.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objProcVincInfo As ProcVincInfo)
        Try
            ValidaDados(objProcVincInfo)
            ' With no rows loaded, no search is made and a new row is added directly.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor. EOF afterwards means no loaded row has this
                ' key, so a new row is added. Otherwise the cursor stays on the match, and the
                ' assignments below overwrite it.
                MyBase.FindByPrimaryKey(objProcVincInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' These assignments write to the current row through the typed properties, so they
            ' must come after the AddNew or FindByPrimaryKey step above has placed the cursor.
            Empresa_PrVinc = objProcVincInfo.Empresa_PrVinc
            Obra_PrVinc = objProcVincInfo.Obra_PrVinc
            NumProc_PrVinc = objProcVincInfo.NumProc_PrVinc
            InsumoProc_PrVinc = objProcVincInfo.InsumoProc_PrVinc
            Item_PrVinc = objProcVincInfo.Item_PrVinc
            Prod_PrVinc = objProcVincInfo.Prod_PrVinc
            Contrato_PrVinc = objProcVincInfo.Contrato_PrVinc
            Comp_PrVinc = objProcVincInfo.Comp_PrVinc
            InsumoPL_PrVinc = objProcVincInfo.InsumoPL_PrVinc
            PLMes_PrVinc = objProcVincInfo.PLMes_PrVinc
            NumProcVinc_PrVinc = objProcVincInfo.NumProcVinc_PrVinc

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same not-null validation as AddNew; a failure throws before the base Insert is
    ''' reached, so no command is sent.
    ''' </summary>
    Public Sub Insert(ByVal objProcVincInfo As ProcVincInfo)
        Try
            ValidaDados(objProcVincInfo)
            MyBase.Insert(objProcVincInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first and then calls the base Alter; an invalid ProcVincInfo stops here with
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Public Sub Alter(ByVal objProcVincInfo As ProcVincInfo)
        Try
            ValidaDados(objProcVincInfo)
            MyBase.Alter(objProcVincInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Packs the key values into a ProcVincInfo and delegates to the other overload, so both Delete
    ''' paths share the database delete and the local row cleanup.
    ''' </summary>
    Public Sub Delete(ByVal Comp_PrVinc As String, _
    ByVal Contrato_PrVinc As Integer, _
    ByVal Empresa_PrVinc As Int16, _
    ByVal InsumoPL_PrVinc As String, _
    ByVal InsumoProc_PrVinc As String, _
    ByVal Item_PrVinc As String, _
    ByVal NumProcVinc_PrVinc As Integer, _
    ByVal NumProc_PrVinc As Integer, _
    ByVal Obra_PrVinc As String, _
    ByVal PLMes_PrVinc As DateTime, _
    ByVal Prod_PrVinc As Integer)
        Try
            ValidaDELETE(Comp_PrVinc, Contrato_PrVinc, Empresa_PrVinc, InsumoPL_PrVinc, InsumoProc_PrVinc, Item_PrVinc, NumProcVinc_PrVinc, NumProc_PrVinc, Obra_PrVinc, PLMes_PrVinc, Prod_PrVinc)

            Dim objInfo As New ProcVincInfo

            objInfo.Empresa_PrVinc = Empresa_PrVinc
            objInfo.Obra_PrVinc = Obra_PrVinc
            objInfo.NumProc_PrVinc = NumProc_PrVinc
            objInfo.InsumoProc_PrVinc = InsumoProc_PrVinc
            objInfo.Item_PrVinc = Item_PrVinc
            objInfo.Prod_PrVinc = Prod_PrVinc
            objInfo.Contrato_PrVinc = Contrato_PrVinc
            objInfo.Comp_PrVinc = Comp_PrVinc
            objInfo.InsumoPL_PrVinc = InsumoPL_PrVinc
            objInfo.PLMes_PrVinc = PLMes_PrVinc
            objInfo.NumProcVinc_PrVinc = NumProcVinc_PrVinc

            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class and then removes the same row from the loaded rows, if
    ''' present, without losing the caller's cursor position or filter.
    ''' </summary>
    Public Sub Delete(ByVal objProcVincInfo As ProcVincInfo)
        Dim obj As New ProcVinc
        Try

            ValidaDELETE(objProcVincInfo.Comp_PrVinc, _
            objProcVincInfo.Contrato_PrVinc, _
            objProcVincInfo.Empresa_PrVinc, _
            objProcVincInfo.InsumoPL_PrVinc, _
            objProcVincInfo.InsumoProc_PrVinc, _
            objProcVincInfo.Item_PrVinc, _
            objProcVincInfo.NumProcVinc_PrVinc, _
            objProcVincInfo.NumProc_PrVinc, _
            objProcVincInfo.Obra_PrVinc, _
            objProcVincInfo.PLMes_PrVinc, _
            objProcVincInfo.Prod_PrVinc)

            ' The base delete runs first; if it throws, the local rows are not touched because the
            ' exception leaves through the rethrowing Catch.
            MyBase.Delete(objProcVincInfo)

            ' The local cleanup is skipped when no rows are loaded, since there is nothing to
            ' search.
            If Me.RowCount <> 0 Then

                ' Saves the cursor position and filter, because the FindByPrimaryKey call below
                ' moves the cursor. They are restored once the local row is gone.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh ProcVincInfo is filled with the same eleven values and used only for the
                ' local lookup.
                Dim objInfo As New ProcVincInfo
                objInfo.Empresa_PrVinc = objProcVincInfo.Empresa_PrVinc
                objInfo.Obra_PrVinc = objProcVincInfo.Obra_PrVinc
                objInfo.NumProc_PrVinc = objProcVincInfo.NumProc_PrVinc
                objInfo.InsumoProc_PrVinc = objProcVincInfo.InsumoProc_PrVinc
                objInfo.Item_PrVinc = objProcVincInfo.Item_PrVinc
                objInfo.Prod_PrVinc = objProcVincInfo.Prod_PrVinc
                objInfo.Contrato_PrVinc = objProcVincInfo.Contrato_PrVinc
                objInfo.Comp_PrVinc = objProcVincInfo.Comp_PrVinc
                objInfo.InsumoPL_PrVinc = objProcVincInfo.InsumoPL_PrVinc
                objInfo.PLMes_PrVinc = objProcVincInfo.PLMes_PrVinc
                objInfo.NumProcVinc_PrVinc = objProcVincInfo.NumProcVinc_PrVinc
                MyBase.FindByPrimaryKey(objInfo)

                ' EOF after the search means the row was not loaded locally, so only the database
                ' delete applies.
                If Not Me.DefaultView.EOF Then
                    ' Removes the current row from the default view, and AcceptChanges with
                    ' adAffectCurrent then applies that change for this row only.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Restoring afterwards returns the caller's view to the position and filter it had
                ' before the Delete call.
                MyBase.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' EOF or BOF is true when the recordset has no current row. In that case the returned
    ''' ProcVincInfo is newly constructed and none of its fields are set.
    ''' </summary>
    Public Function GetInfoData() As ProcVincInfo
        Dim objInfo As New ProcVincInfo()
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            objInfo.Empresa_PrVinc = Me.Empresa_PrVinc
            objInfo.Obra_PrVinc = Me.Obra_PrVinc
            objInfo.NumProc_PrVinc = Me.NumProc_PrVinc
            objInfo.InsumoProc_PrVinc = Me.InsumoProc_PrVinc
            objInfo.Item_PrVinc = Me.Item_PrVinc
            objInfo.Prod_PrVinc = Me.Prod_PrVinc
            objInfo.Contrato_PrVinc = Me.Contrato_PrVinc
            objInfo.Comp_PrVinc = Me.Comp_PrVinc
            objInfo.InsumoPL_PrVinc = Me.InsumoPL_PrVinc
            objInfo.PLMes_PrVinc = Me.PLMes_PrVinc
            objInfo.NumProcVinc_PrVinc = Me.NumProcVinc_PrVinc

        End If

        Return objInfo
    End Function

    ''' <summary>
    ''' String constants for the eleven column names, used by the typed properties, the s_
    ''' properties and the query clauses. The class is hidden from COM, which reads the same names
    ''' through ProcVincColumnNames.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Empresa_PrVinc As String = "Empresa_PrVinc"
        Public Const Obra_PrVinc As String = "Obra_PrVinc"
        Public Const NumProc_PrVinc As String = "NumProc_PrVinc"
        Public Const InsumoProc_PrVinc As String = "InsumoProc_PrVinc"
        Public Const Item_PrVinc As String = "Item_PrVinc"
        Public Const Prod_PrVinc As String = "Prod_PrVinc"
        Public Const Contrato_PrVinc As String = "Contrato_PrVinc"
        Public Const Comp_PrVinc As String = "Comp_PrVinc"
        Public Const InsumoPL_PrVinc As String = "InsumoPL_PrVinc"
        Public Const PLMes_PrVinc As String = "PLMes_PrVinc"
        Public Const NumProcVinc_PrVinc As String = "NumProcVinc_PrVinc"

    End Class

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read with the "@"-prefixed name, the SQL
    ''' type and a size. VarChar columns carry their length (Obra 5, InsumoProc, Comp and InsumoPL
    ''' 10, Item 50), and the fixed-size types pass 0.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_PrVinc() As Parameter
            Get
                ' The "@" prefix in these names matters: GetInsertCommand strips it to get the
                ' column name, and JoinClause.AddJoinCondition does the same.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_PrVinc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_PrVinc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_PrVinc", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumProc_PrVinc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_PrVinc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property InsumoProc_PrVinc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InsumoProc_PrVinc", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property Item_PrVinc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_PrVinc", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property Prod_PrVinc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_PrVinc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Contrato_PrVinc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_PrVinc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Comp_PrVinc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Comp_PrVinc", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property InsumoPL_PrVinc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InsumoPL_PrVinc", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property PLMes_PrVinc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PLMes_PrVinc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumProcVinc_PrVinc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProcVinc_PrVinc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Exposes the same eleven names as read-only instance properties on a COM class, because
    ''' constants on the hidden ColumnNames class are not reachable from COM.
    ''' </summary>
    <ComClass()>
    Public Class ProcVincColumnNames

        Public ReadOnly Property Empresa_PrVinc() As String
            Get
                Return "Empresa_PrVinc"
            End Get
        End Property
        Public ReadOnly Property Obra_PrVinc() As String
            Get
                Return "Obra_PrVinc"
            End Get
        End Property
        Public ReadOnly Property NumProc_PrVinc() As String
            Get
                Return "NumProc_PrVinc"
            End Get
        End Property
        Public ReadOnly Property InsumoProc_PrVinc() As String
            Get
                Return "InsumoProc_PrVinc"
            End Get
        End Property
        Public ReadOnly Property Item_PrVinc() As String
            Get
                Return "Item_PrVinc"
            End Get
        End Property
        Public ReadOnly Property Prod_PrVinc() As String
            Get
                Return "Prod_PrVinc"
            End Get
        End Property
        Public ReadOnly Property Contrato_PrVinc() As String
            Get
                Return "Contrato_PrVinc"
            End Get
        End Property
        Public ReadOnly Property Comp_PrVinc() As String
            Get
                Return "Comp_PrVinc"
            End Get
        End Property
        Public ReadOnly Property InsumoPL_PrVinc() As String
            Get
                Return "InsumoPL_PrVinc"
            End Get
        End Property
        Public ReadOnly Property PLMes_PrVinc() As String
            Get
                Return "PLMes_PrVinc"
            End Get
        End Property
        Public ReadOnly Property NumProcVinc_PrVinc() As String
            Get
                Return "NumProcVinc_PrVinc"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds one Field slot per column. The typed properties pass each slot, together with its
    ''' column name, to GetField.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_PrVinc As Field
        Public Property Obra_PrVinc As Field
        Public Property NumProc_PrVinc As Field
        Public Property InsumoProc_PrVinc As Field
        Public Property Item_PrVinc As Field
        Public Property Prod_PrVinc As Field
        Public Property Contrato_PrVinc As Field
        Public Property Comp_PrVinc As Field
        Public Property InsumoPL_PrVinc As Field
        Public Property PLMes_PrVinc As Field
        Public Property NumProcVinc_PrVinc As Field

    End Class

    ''' <summary>
    ''' Builds equality filters on this entity's Query object. Reading a column property registers a
    ''' WhereParameter once and caches it, and WhereClauseReset removes both the cached objects and
    ''' the registered parameters.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created once per WhereClause and reused; its properties do the
        ''' actual registration.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the cached properties on WhereClause, every read of a property here creates and
        ''' registers a new WhereParameter. Reading the same column twice therefore adds two
        ''' conditions to the Query object.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_PrVinc() As WhereParameter
                Get
                    ' Each condition starts with the Equal operand and the column's shared
                    ' Parameter definition, and is registered under the entity's QuerySource so it
                    ' applies to the ProcVinc table.
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Empresa_PrVinc, Parameters.Empresa_PrVinc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property
            Public ReadOnly Property Obra_PrVinc() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Obra_PrVinc, Parameters.Obra_PrVinc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property
            Public ReadOnly Property NumProc_PrVinc() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.NumProc_PrVinc, Parameters.NumProc_PrVinc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property
            Public ReadOnly Property InsumoProc_PrVinc() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.InsumoProc_PrVinc, Parameters.InsumoProc_PrVinc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property
            Public ReadOnly Property Item_PrVinc() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Item_PrVinc, Parameters.Item_PrVinc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property
            Public ReadOnly Property Prod_PrVinc() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Prod_PrVinc, Parameters.Prod_PrVinc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property
            Public ReadOnly Property Contrato_PrVinc() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Contrato_PrVinc, Parameters.Contrato_PrVinc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property
            Public ReadOnly Property Comp_PrVinc() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Comp_PrVinc, Parameters.Comp_PrVinc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property
            Public ReadOnly Property InsumoPL_PrVinc() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.InsumoPL_PrVinc, Parameters.InsumoPL_PrVinc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property
            Public ReadOnly Property PLMes_PrVinc() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.PLMes_PrVinc, Parameters.PLMes_PrVinc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property
            Public ReadOnly Property NumProcVinc_PrVinc() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.NumProcVinc_PrVinc, Parameters.NumProcVinc_PrVinc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' On the first read, the condition is created through TearOff and registered. Later reads
        ''' return the same object and add nothing, so a single condition per column is kept until
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_PrVinc() As WhereParameter
            Get
                If _Empresa_PrVinc_W Is Nothing Then
                    _Empresa_PrVinc_W = TearOff.Empresa_PrVinc
                End If
                Return _Empresa_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property Obra_PrVinc() As WhereParameter
            Get
                If _Obra_PrVinc_W Is Nothing Then
                    _Obra_PrVinc_W = TearOff.Obra_PrVinc
                End If
                Return _Obra_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property NumProc_PrVinc() As WhereParameter
            Get
                If _NumProc_PrVinc_W Is Nothing Then
                    _NumProc_PrVinc_W = TearOff.NumProc_PrVinc
                End If
                Return _NumProc_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property InsumoProc_PrVinc() As WhereParameter
            Get
                If _InsumoProc_PrVinc_W Is Nothing Then
                    _InsumoProc_PrVinc_W = TearOff.InsumoProc_PrVinc
                End If
                Return _InsumoProc_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property Item_PrVinc() As WhereParameter
            Get
                If _Item_PrVinc_W Is Nothing Then
                    _Item_PrVinc_W = TearOff.Item_PrVinc
                End If
                Return _Item_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property Prod_PrVinc() As WhereParameter
            Get
                If _Prod_PrVinc_W Is Nothing Then
                    _Prod_PrVinc_W = TearOff.Prod_PrVinc
                End If
                Return _Prod_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property Contrato_PrVinc() As WhereParameter
            Get
                If _Contrato_PrVinc_W Is Nothing Then
                    _Contrato_PrVinc_W = TearOff.Contrato_PrVinc
                End If
                Return _Contrato_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property Comp_PrVinc() As WhereParameter
            Get
                If _Comp_PrVinc_W Is Nothing Then
                    _Comp_PrVinc_W = TearOff.Comp_PrVinc
                End If
                Return _Comp_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property InsumoPL_PrVinc() As WhereParameter
            Get
                If _InsumoPL_PrVinc_W Is Nothing Then
                    _InsumoPL_PrVinc_W = TearOff.InsumoPL_PrVinc
                End If
                Return _InsumoPL_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property PLMes_PrVinc() As WhereParameter
            Get
                If _PLMes_PrVinc_W Is Nothing Then
                    _PLMes_PrVinc_W = TearOff.PLMes_PrVinc
                End If
                Return _PLMes_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property NumProcVinc_PrVinc() As WhereParameter
            Get
                If _NumProcVinc_PrVinc_W Is Nothing Then
                    _NumProcVinc_PrVinc_W = TearOff.NumProcVinc_PrVinc
                End If
                Return _NumProcVinc_PrVinc_W
            End Get
        End Property

        Private _Empresa_PrVinc_W As WhereParameter = Nothing
        Private _Obra_PrVinc_W As WhereParameter = Nothing
        Private _NumProc_PrVinc_W As WhereParameter = Nothing
        Private _InsumoProc_PrVinc_W As WhereParameter = Nothing
        Private _Item_PrVinc_W As WhereParameter = Nothing
        Private _Prod_PrVinc_W As WhereParameter = Nothing
        Private _Contrato_PrVinc_W As WhereParameter = Nothing
        Private _Comp_PrVinc_W As WhereParameter = Nothing
        Private _InsumoPL_PrVinc_W As WhereParameter = Nothing
        Private _PLMes_PrVinc_W As WhereParameter = Nothing
        Private _NumProcVinc_PrVinc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the eleven cached conditions and flushes the Query object's where parameters
        ''' together. Clearing only the cache would leave the old conditions registered, and the
        ''' next read would add a second one.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_PrVinc_W = Nothing
            _Obra_PrVinc_W = Nothing
            _NumProc_PrVinc_W = Nothing
            _InsumoProc_PrVinc_W = Nothing
            _Item_PrVinc_W = Nothing
            _Prod_PrVinc_W = Nothing
            _Contrato_PrVinc_W = Nothing
            _Comp_PrVinc_W = Nothing
            _InsumoPL_PrVinc_W = Nothing
            _PLMes_PrVinc_W = Nothing
            _NumProcVinc_PrVinc_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Works like WhereClause, but registers AggregateParameter objects with AddAggregateParameter,
    ''' which takes no table name.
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

        ''' <summary>
        ''' Every read of a property here creates and registers a new AggregateParameter, so two
        ''' reads of one column add two aggregates.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_PrVinc() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_PrVinc, Parameters.Empresa_PrVinc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property Obra_PrVinc() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Obra_PrVinc, Parameters.Obra_PrVinc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property NumProc_PrVinc() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_PrVinc, Parameters.NumProc_PrVinc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property InsumoProc_PrVinc() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.InsumoProc_PrVinc, Parameters.InsumoProc_PrVinc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property Item_PrVinc() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Item_PrVinc, Parameters.Item_PrVinc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property Prod_PrVinc() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Prod_PrVinc, Parameters.Prod_PrVinc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property Contrato_PrVinc() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_PrVinc, Parameters.Contrato_PrVinc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property Comp_PrVinc() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Comp_PrVinc, Parameters.Comp_PrVinc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property InsumoPL_PrVinc() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.InsumoPL_PrVinc, Parameters.InsumoPL_PrVinc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property PLMes_PrVinc() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.PLMes_PrVinc, Parameters.PLMes_PrVinc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property NumProcVinc_PrVinc() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumProcVinc_PrVinc, Parameters.NumProcVinc_PrVinc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached on the first read through TearOff; repeated reads return the same aggregate and
        ''' register nothing new until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_PrVinc() As AggregateParameter
            Get
                If _Empresa_PrVinc_W Is Nothing Then
                    _Empresa_PrVinc_W = TearOff.Empresa_PrVinc
                End If
                Return _Empresa_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property Obra_PrVinc() As AggregateParameter
            Get
                If _Obra_PrVinc_W Is Nothing Then
                    _Obra_PrVinc_W = TearOff.Obra_PrVinc
                End If
                Return _Obra_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property NumProc_PrVinc() As AggregateParameter
            Get
                If _NumProc_PrVinc_W Is Nothing Then
                    _NumProc_PrVinc_W = TearOff.NumProc_PrVinc
                End If
                Return _NumProc_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property InsumoProc_PrVinc() As AggregateParameter
            Get
                If _InsumoProc_PrVinc_W Is Nothing Then
                    _InsumoProc_PrVinc_W = TearOff.InsumoProc_PrVinc
                End If
                Return _InsumoProc_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property Item_PrVinc() As AggregateParameter
            Get
                If _Item_PrVinc_W Is Nothing Then
                    _Item_PrVinc_W = TearOff.Item_PrVinc
                End If
                Return _Item_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property Prod_PrVinc() As AggregateParameter
            Get
                If _Prod_PrVinc_W Is Nothing Then
                    _Prod_PrVinc_W = TearOff.Prod_PrVinc
                End If
                Return _Prod_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property Contrato_PrVinc() As AggregateParameter
            Get
                If _Contrato_PrVinc_W Is Nothing Then
                    _Contrato_PrVinc_W = TearOff.Contrato_PrVinc
                End If
                Return _Contrato_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property Comp_PrVinc() As AggregateParameter
            Get
                If _Comp_PrVinc_W Is Nothing Then
                    _Comp_PrVinc_W = TearOff.Comp_PrVinc
                End If
                Return _Comp_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property InsumoPL_PrVinc() As AggregateParameter
            Get
                If _InsumoPL_PrVinc_W Is Nothing Then
                    _InsumoPL_PrVinc_W = TearOff.InsumoPL_PrVinc
                End If
                Return _InsumoPL_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property PLMes_PrVinc() As AggregateParameter
            Get
                If _PLMes_PrVinc_W Is Nothing Then
                    _PLMes_PrVinc_W = TearOff.PLMes_PrVinc
                End If
                Return _PLMes_PrVinc_W
            End Get
        End Property
        Public ReadOnly Property NumProcVinc_PrVinc() As AggregateParameter
            Get
                If _NumProcVinc_PrVinc_W Is Nothing Then
                    _NumProcVinc_PrVinc_W = TearOff.NumProcVinc_PrVinc
                End If
                Return _NumProcVinc_PrVinc_W
            End Get
        End Property

        Private _Empresa_PrVinc_W As AggregateParameter = Nothing
        Private _Obra_PrVinc_W As AggregateParameter = Nothing
        Private _NumProc_PrVinc_W As AggregateParameter = Nothing
        Private _InsumoProc_PrVinc_W As AggregateParameter = Nothing
        Private _Item_PrVinc_W As AggregateParameter = Nothing
        Private _Prod_PrVinc_W As AggregateParameter = Nothing
        Private _Contrato_PrVinc_W As AggregateParameter = Nothing
        Private _Comp_PrVinc_W As AggregateParameter = Nothing
        Private _InsumoPL_PrVinc_W As AggregateParameter = Nothing
        Private _PLMes_PrVinc_W As AggregateParameter = Nothing
        Private _NumProcVinc_PrVinc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregates and flushes the Query object's aggregate parameters
        ''' together, so the next read starts a fresh aggregate list.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_PrVinc_W = Nothing
            _Obra_PrVinc_W = Nothing
            _NumProc_PrVinc_W = Nothing
            _InsumoProc_PrVinc_W = Nothing
            _Item_PrVinc_W = Nothing
            _Prod_PrVinc_W = Nothing
            _Contrato_PrVinc_W = Nothing
            _Comp_PrVinc_W = Nothing
            _InsumoPL_PrVinc_W = Nothing
            _PLMes_PrVinc_W = Nothing
            _NumProcVinc_PrVinc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and manages its join conditions per column. Conditions live in the
    ''' JoinParameter's JoinConditions dictionary, keyed by column name, and this class caches them
    ''' as well.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off shares this clause's JoinParameter, so both add to and read
                    ' from the same JoinConditions dictionary.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Each property looks up the column name in JoinConditions first and returns an existing
        ''' condition. Only when none exists does it create one with the Equal operand and table
        ''' "ProcVinc", so repeated reads never duplicate a join condition.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_PrVinc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_PrVinc) Then
                        objJoin = Me._clause.JoinConditions(ColumnNames.Empresa_PrVinc)
                    Else
                        ' The new condition names this table explicitly as "ProcVinc", whereas
                        ' AddJoinCondition below passes Nothing for that argument.
                        objJoin = New JoinCondition(ColumnNames.Empresa_PrVinc, Parameters.Empresa_PrVinc, "", WhereParameter.Operand.Equal, False, Nothing, "ProcVinc")
                        Me._clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin
                End Get
            End Property
            Public ReadOnly Property Obra_PrVinc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_PrVinc) Then
                        objJoin = Me._clause.JoinConditions(ColumnNames.Obra_PrVinc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.Obra_PrVinc, Parameters.Obra_PrVinc, "", WhereParameter.Operand.Equal, False, Nothing, "ProcVinc")
                        Me._clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin
                End Get
            End Property
            Public ReadOnly Property NumProc_PrVinc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_PrVinc) Then
                        objJoin = Me._clause.JoinConditions(ColumnNames.NumProc_PrVinc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.NumProc_PrVinc, Parameters.NumProc_PrVinc, "", WhereParameter.Operand.Equal, False, Nothing, "ProcVinc")
                        Me._clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin
                End Get
            End Property
            Public ReadOnly Property InsumoProc_PrVinc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.InsumoProc_PrVinc) Then
                        objJoin = Me._clause.JoinConditions(ColumnNames.InsumoProc_PrVinc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.InsumoProc_PrVinc, Parameters.InsumoProc_PrVinc, "", WhereParameter.Operand.Equal, False, Nothing, "ProcVinc")
                        Me._clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin
                End Get
            End Property
            Public ReadOnly Property Item_PrVinc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_PrVinc) Then
                        objJoin = Me._clause.JoinConditions(ColumnNames.Item_PrVinc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.Item_PrVinc, Parameters.Item_PrVinc, "", WhereParameter.Operand.Equal, False, Nothing, "ProcVinc")
                        Me._clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin
                End Get
            End Property
            Public ReadOnly Property Prod_PrVinc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_PrVinc) Then
                        objJoin = Me._clause.JoinConditions(ColumnNames.Prod_PrVinc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.Prod_PrVinc, Parameters.Prod_PrVinc, "", WhereParameter.Operand.Equal, False, Nothing, "ProcVinc")
                        Me._clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin
                End Get
            End Property
            Public ReadOnly Property Contrato_PrVinc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_PrVinc) Then
                        objJoin = Me._clause.JoinConditions(ColumnNames.Contrato_PrVinc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.Contrato_PrVinc, Parameters.Contrato_PrVinc, "", WhereParameter.Operand.Equal, False, Nothing, "ProcVinc")
                        Me._clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin
                End Get
            End Property
            Public ReadOnly Property Comp_PrVinc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Comp_PrVinc) Then
                        objJoin = Me._clause.JoinConditions(ColumnNames.Comp_PrVinc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.Comp_PrVinc, Parameters.Comp_PrVinc, "", WhereParameter.Operand.Equal, False, Nothing, "ProcVinc")
                        Me._clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin
                End Get
            End Property
            Public ReadOnly Property InsumoPL_PrVinc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.InsumoPL_PrVinc) Then
                        objJoin = Me._clause.JoinConditions(ColumnNames.InsumoPL_PrVinc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.InsumoPL_PrVinc, Parameters.InsumoPL_PrVinc, "", WhereParameter.Operand.Equal, False, Nothing, "ProcVinc")
                        Me._clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin
                End Get
            End Property
            Public ReadOnly Property PLMes_PrVinc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PLMes_PrVinc) Then
                        objJoin = Me._clause.JoinConditions(ColumnNames.PLMes_PrVinc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.PLMes_PrVinc, Parameters.PLMes_PrVinc, "", WhereParameter.Operand.Equal, False, Nothing, "ProcVinc")
                        Me._clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin
                End Get
            End Property
            Public ReadOnly Property NumProcVinc_PrVinc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProcVinc_PrVinc) Then
                        objJoin = Me._clause.JoinConditions(ColumnNames.NumProcVinc_PrVinc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.NumProcVinc_PrVinc, Parameters.NumProcVinc_PrVinc, "", WhereParameter.Operand.Equal, False, Nothing, "ProcVinc")
                        Me._clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Adds a column of the joined table to the result through the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes every result column added through AddResultColumn from the wrapped
        ''' JoinParameter.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the eleven cached conditions together. Clearing only the
        ''' dictionary would leave the cached properties returning conditions no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_PrVinc_J = Nothing
            _Obra_PrVinc_J = Nothing
            _NumProc_PrVinc_J = Nothing
            _InsumoProc_PrVinc_J = Nothing
            _Item_PrVinc_J = Nothing
            _Prod_PrVinc_J = Nothing
            _Contrato_PrVinc_J = Nothing
            _Comp_PrVinc_J = Nothing
            _InsumoPL_PrVinc_J = Nothing
            _PLMes_PrVinc_J = Nothing
            _NumProcVinc_PrVinc_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a condition keyed by the column name built below. If a condition with
        ''' that name already exists, it is returned unchanged and the Operand argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim columnName As String
            Dim objJoinCondition As JoinCondition
            If FromJoinClause Is Nothing Then
                ' Without another join clause, the bare column name is used; for example,
                ' "@Obra_PrVinc" gives "Obra_PrVinc".
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' When the column comes from another joined table, its alias qualifies the name;
                ' alias "P" with "@Obra_PrVinc" gives "[P].[Obra_PrVinc]". Because the qualified
                ' and bare forms are different keys, both can exist at once.
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                objJoinCondition = _joinparameter.JoinConditions(columnName)
            Else
                objJoinCondition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(objJoinCondition)
            End If
            Return objJoinCondition
        End Function 'AddJoinCondition

        ''' <summary>
        ''' Cached on the first read through TearOff; since the tear-off reuses dictionary entries,
        ''' a value already in JoinConditions is picked up rather than duplicated.
        ''' </summary>
        Public ReadOnly Property Empresa_PrVinc() As JoinCondition
            Get
                If Me._Empresa_PrVinc_J Is Nothing Then
                    Me._Empresa_PrVinc_J = TearOff.Empresa_PrVinc
                End If
                Return Me._Empresa_PrVinc_J
            End Get
        End Property
        Public ReadOnly Property Obra_PrVinc() As JoinCondition
            Get
                If Me._Obra_PrVinc_J Is Nothing Then
                    Me._Obra_PrVinc_J = TearOff.Obra_PrVinc
                End If
                Return Me._Obra_PrVinc_J
            End Get
        End Property
        Public ReadOnly Property NumProc_PrVinc() As JoinCondition
            Get
                If Me._NumProc_PrVinc_J Is Nothing Then
                    Me._NumProc_PrVinc_J = TearOff.NumProc_PrVinc
                End If
                Return Me._NumProc_PrVinc_J
            End Get
        End Property
        Public ReadOnly Property InsumoProc_PrVinc() As JoinCondition
            Get
                If Me._InsumoProc_PrVinc_J Is Nothing Then
                    Me._InsumoProc_PrVinc_J = TearOff.InsumoProc_PrVinc
                End If
                Return Me._InsumoProc_PrVinc_J
            End Get
        End Property
        Public ReadOnly Property Item_PrVinc() As JoinCondition
            Get
                If Me._Item_PrVinc_J Is Nothing Then
                    Me._Item_PrVinc_J = TearOff.Item_PrVinc
                End If
                Return Me._Item_PrVinc_J
            End Get
        End Property
        Public ReadOnly Property Prod_PrVinc() As JoinCondition
            Get
                If Me._Prod_PrVinc_J Is Nothing Then
                    Me._Prod_PrVinc_J = TearOff.Prod_PrVinc
                End If
                Return Me._Prod_PrVinc_J
            End Get
        End Property
        Public ReadOnly Property Contrato_PrVinc() As JoinCondition
            Get
                If Me._Contrato_PrVinc_J Is Nothing Then
                    Me._Contrato_PrVinc_J = TearOff.Contrato_PrVinc
                End If
                Return Me._Contrato_PrVinc_J
            End Get
        End Property
        Public ReadOnly Property Comp_PrVinc() As JoinCondition
            Get
                If Me._Comp_PrVinc_J Is Nothing Then
                    Me._Comp_PrVinc_J = TearOff.Comp_PrVinc
                End If
                Return Me._Comp_PrVinc_J
            End Get
        End Property
        Public ReadOnly Property InsumoPL_PrVinc() As JoinCondition
            Get
                If Me._InsumoPL_PrVinc_J Is Nothing Then
                    Me._InsumoPL_PrVinc_J = TearOff.InsumoPL_PrVinc
                End If
                Return Me._InsumoPL_PrVinc_J
            End Get
        End Property
        Public ReadOnly Property PLMes_PrVinc() As JoinCondition
            Get
                If Me._PLMes_PrVinc_J Is Nothing Then
                    Me._PLMes_PrVinc_J = TearOff.PLMes_PrVinc
                End If
                Return Me._PLMes_PrVinc_J
            End Get
        End Property
        Public ReadOnly Property NumProcVinc_PrVinc() As JoinCondition
            Get
                If Me._NumProcVinc_PrVinc_J Is Nothing Then
                    Me._NumProcVinc_PrVinc_J = TearOff.NumProcVinc_PrVinc
                End If
                Return Me._NumProcVinc_PrVinc_J
            End Get
        End Property

        Private _Empresa_PrVinc_J As JoinCondition = Nothing
        Private _Obra_PrVinc_J As JoinCondition = Nothing
        Private _NumProc_PrVinc_J As JoinCondition = Nothing
        Private _InsumoProc_PrVinc_J As JoinCondition = Nothing
        Private _Item_PrVinc_J As JoinCondition = Nothing
        Private _Prod_PrVinc_J As JoinCondition = Nothing
        Private _Contrato_PrVinc_J As JoinCondition = Nothing
        Private _Comp_PrVinc_J As JoinCondition = Nothing
        Private _InsumoPL_PrVinc_J As JoinCondition = Nothing
        Private _PLMes_PrVinc_J As JoinCondition = Nothing
        Private _NumProcVinc_PrVinc_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' Extends the base join list so each joined alias is returned as a JoinClause.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Each call builds a new JoinClause around the stored JoinParameter. Its cached conditions
        ''' start empty, but the tear-off finds existing ones in JoinConditions, so nothing is
        ''' duplicated.
        ''' </summary>
        Default Public Shadows ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                ' An alias that is not in the list yields Nothing rather than an exception, so
                ' callers must check the result before using it.
                Return Nothing
            End Get
        End Property
    End Class


End Class
