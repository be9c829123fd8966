' Maps rows of the ContratoPlHist table onto an ADO recordset held by the SqlClientEntity base
' class. It gives each column a typed accessor and a string accessor, and it builds the SQL text
' and parameter lists for loading, inserting, updating and deleting rows. Typed reads and writes
' go through MyBase.GetField with the column name. Every command builder draws its parameters from
' the shared Parameters class, so the column order in CreateParameters, GetDeleteCommand and
' LoadByPrimaryKey must stay aligned. The Info-based methods validate first, then either change
' the loaded recordset in place (AddNew) or hand off to the base class and keep the loaded rows in
' step (Insert, Alter, Delete). Nested Where and Aggregate clauses register conditions on
' MyBase.Query and cache them per column until a reset clears both; Joins wraps the query's join
' list.
#Region "Imports"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB
#End Region

''' <summary>
''' Base entity for the ContratoPlHist table. Rows are identified by nine key columns;
''' ValorVinc_ContPlHist and ValorAprov_ContPlHist are the only non-key columns. The class is
''' MustInherit, so it is used through a derived class.
''' </summary>
Public MustInherit Class _ContratoPlHist
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One UAUADODB.Field slot per column. Each typed property hands its slot, together with the
    ''' column name, to MyBase.GetField on every read and write. The slots start as Nothing, and
    ''' this class only passes them on.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' These three clause holders start as Nothing and are built on demand by Where, Aggregate and
    ''' Joins. An entity that never filters, aggregates or joins creates none of them.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Filled by ColumnNamesCOM on its first call; stays Nothing until then.
    ''' </summary>
    Private mc As ContratoPlHistColumnNames

    ''' <summary>
    ''' A derived class's constructor implicitly runs this one first, so QuerySource is already set
    ''' when the derived constructor body and any later load run.
    ''' </summary>
    Public Sub New()
        ' QuerySource names the table that the SELECT, INSERT and DELETE texts built here
        ' target.
        Me.QuerySource = "ContratoPlHist"
    End Sub

    ''' <summary>
    ''' Overrides the base AddNew with no added steps, which keeps AddNew() open to further
    ''' overriding in derived classes.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no filter. The parameter list is Nothing because the text has no
    ''' placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim lstParametros As ListDictionary = Nothing
        ' The result is whatever LoadFromSql returns; this method adds no check of its own. The
        ' table name is used without brackets here, unlike the other SQL built in this class.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lstParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows matching all nine key values. The arguments come in alphabetical order,
    ''' which differs from the column order of the parameter list built below.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodContHist_ContPlHist As Integer, ByVal Contrato_ContPlHist As Integer, ByVal EmpresaContHist_ContPlHist As Short, ByVal Ins_ContPlHist As String, ByVal Item_ContPlHist As String, ByVal NumContHist_ContPlHist As Integer, ByVal Obra_ContPlHist As String, ByVal Produto_ContPlHist As Integer, ByVal Serv_ContPlHist As String) As Boolean
        ' Each key of this list is a UAUADODB.Parameter from the Parameters class, paired with its
        ' value. The same list drives both the parameter declaration text and the bound values.
        Dim lstParametros As ListDictionary = New ListDictionary()
        Dim sWhere As String = ""
        ' Parameters are added in table column order (Empresa, Cod, Num, Obra, Contrato,
        ' Produto, Item, Serv, Ins). This is not the alphabetical order of this method's
        ' arguments or of GetPrimaryKeyFields. CreateParameters and GetDeleteCommand use the
        ' same column order.
        lstParametros.Add(Parameters.EmpresaContHist_ContPlHist, EmpresaContHist_ContPlHist)
        lstParametros.Add(Parameters.CodContHist_ContPlHist, CodContHist_ContPlHist)
        lstParametros.Add(Parameters.NumContHist_ContPlHist, NumContHist_ContPlHist)
        lstParametros.Add(Parameters.Obra_ContPlHist, Obra_ContPlHist)
        lstParametros.Add(Parameters.Contrato_ContPlHist, Contrato_ContPlHist)
        lstParametros.Add(Parameters.Produto_ContPlHist, Produto_ContPlHist)
        lstParametros.Add(Parameters.Item_ContPlHist, Item_ContPlHist)
        lstParametros.Add(Parameters.Serv_ContPlHist, Serv_ContPlHist)
        lstParametros.Add(Parameters.Ins_ContPlHist, Ins_ContPlHist)
        ' The parameter declaration is built from the same list that is passed to LoadFromSql,
        ' so every Add must come before this call.
        Dim sSql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
        ' sWhere is still empty when it is joined here, so this text ends at "WHERE ". The key
        ' predicate is the value read on the next line and appended in the LoadFromSql call.
        ' Moving GetWherePrimaryKey above this line would put the predicate into the SQL
        ' twice.
        sSql = sSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
        sWhere = MyBase.GetWherePrimaryKey()
        ' Example: with declaration text D and key predicate P, the command sent is D followed by
        ' "SELECT * FROM [ContratoPlHist] WHERE " and P, and the nine values are bound from
        ' lstParametros in the order they were added.
        Return MyBase.LoadFromSql(sSql & sWhere, lstParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Creates one ContratoPlHistColumnNames per entity on first call and returns that same
    ''' instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As ContratoPlHistColumnNames
        If mc Is Nothing Then
            mc = New ContratoPlHistColumnNames()
        End If
        Return mc
    End Function

#Region "Properties"
    ''' <summary>
    ''' EmpresaContHist is Short because its parameter is SmallInt. This getter reads through
    ''' GetShort with no IsColumnNull test, unlike s_EmpresaContHist_ContPlHist further down.
    ''' </summary>
    Public Overridable Property EmpresaContHist_ContPlHist() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaContHist_ContPlHist, "EmpresaContHist_ContPlHist"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaContHist_ContPlHist, "EmpresaContHist_ContPlHist"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Integer keys (Cod, Num, Contrato, Produto) match SqlDbType.Int in the Parameters class.
    ''' A type change here needs the matching Parameters entry and the s_ conversion changed with
    ''' it.
    ''' </summary>
    Public Overridable Property CodContHist_ContPlHist() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodContHist_ContPlHist, "CodContHist_ContPlHist"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodContHist_ContPlHist, "CodContHist_ContPlHist"), Value)
        End Set
    End Property

    Public Overridable Property NumContHist_ContPlHist() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumContHist_ContPlHist, "NumContHist_ContPlHist"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumContHist_ContPlHist, "NumContHist_ContPlHist"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The text keys are plain Strings. Their length limits appear only as the VarChar sizes in
    ''' Parameters, and this property does no length check of its own.
    ''' </summary>
    Public Overridable Property Obra_ContPlHist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_ContPlHist, "Obra_ContPlHist"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_ContPlHist, "Obra_ContPlHist"), Value)
        End Set
    End Property

    Public Overridable Property Contrato_ContPlHist() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_ContPlHist, "Contrato_ContPlHist"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_ContPlHist, "Contrato_ContPlHist"), Value)
        End Set
    End Property

    Public Overridable Property Produto_ContPlHist() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Produto_ContPlHist, "Produto_ContPlHist"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Produto_ContPlHist, "Produto_ContPlHist"), Value)
        End Set
    End Property

    Public Overridable Property Item_ContPlHist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_ContPlHist, "Item_ContPlHist"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Item_ContPlHist, "Item_ContPlHist"), Value)
        End Set
    End Property

    Public Overridable Property Serv_ContPlHist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Serv_ContPlHist, "Serv_ContPlHist"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Serv_ContPlHist, "Serv_ContPlHist"), Value)
        End Set
    End Property

    Public Overridable Property Ins_ContPlHist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Ins_ContPlHist, "Ins_ContPlHist"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Ins_ContPlHist, "Ins_ContPlHist"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The two amounts are Double, matching adDouble in Parameters. They are the only columns
    ''' absent from GetPrimaryKeyFields and from the delete parameter list.
    ''' </summary>
    Public Overridable Property ValorVinc_ContPlHist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorVinc_ContPlHist, "ValorVinc_ContPlHist"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorVinc_ContPlHist, "ValorVinc_ContPlHist"), Value)
        End Set
    End Property

    Public Overridable Property ValorAprov_ContPlHist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorAprov_ContPlHist, "ValorAprov_ContPlHist"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorAprov_ContPlHist, "ValorAprov_ContPlHist"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' The s_ properties map NULL to String.Empty on read, and String.Empty to NULL on write.
    ''' In Visual Basic "=" treats Nothing as equal to String.Empty, so assigning Nothing also
    ''' writes NULL. Any other text goes through the matching SetXAsString conversion and the
    ''' typed property.
    ''' </summary>
    Public Overridable Property s_EmpresaContHist_ContPlHist() As String
        Get
            ' IsColumnNull is tested first so that a NULL value comes back as "" instead of going
            ' through GetShortAsString.
            If MyBase.IsColumnNull("EmpresaContHist_ContPlHist") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaContHist_ContPlHist, "EmpresaContHist_ContPlHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpresaContHist_ContPlHist")
            Else
                ' This writes through the Overridable typed property rather than calling SetShort
                ' directly, so an override of EmpresaContHist_ContPlHist in a derived class also
                ' sees writes made through this string property.
                EmpresaContHist_ContPlHist = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodContHist_ContPlHist() As String
        Get
            If MyBase.IsColumnNull("CodContHist_ContPlHist") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodContHist_ContPlHist, "CodContHist_ContPlHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodContHist_ContPlHist")
            Else
                ' Example: "42" goes through SetIntegerAsString and then CodContHist_ContPlHist,
                ' while "" sets the column to NULL and skips the conversion.
                CodContHist_ContPlHist = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumContHist_ContPlHist() As String
        Get
            If MyBase.IsColumnNull("NumContHist_ContPlHist") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumContHist_ContPlHist, "NumContHist_ContPlHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumContHist_ContPlHist")
            Else
                NumContHist_ContPlHist = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_ContPlHist() As String
        Get
            If MyBase.IsColumnNull("Obra_ContPlHist") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_ContPlHist, "Obra_ContPlHist"))
            End If
        End Get
        Set(ByVal Value As String)
            ' For the text columns this means an empty value and NULL cannot be told apart
            ' through s_Obra_ContPlHist: writing "" stores NULL, and reading NULL gives "".
            ' The same holds for the Item, Serv and Ins string properties.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_ContPlHist")
            Else
                ' Any non-empty text reaches SetStringAsString. A value of only spaces, such as "
                ' ", is not equal to String.Empty, so it is stored rather than turned into NULL.
                Obra_ContPlHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_ContPlHist() As String
        Get
            If MyBase.IsColumnNull("Contrato_ContPlHist") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_ContPlHist, "Contrato_ContPlHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Contrato_ContPlHist")
            Else
                Contrato_ContPlHist = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Produto_ContPlHist() As String
        Get
            If MyBase.IsColumnNull("Produto_ContPlHist") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Produto_ContPlHist, "Produto_ContPlHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Produto_ContPlHist")
            Else
                Produto_ContPlHist = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_ContPlHist() As String
        Get
            If MyBase.IsColumnNull("Item_ContPlHist") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_ContPlHist, "Item_ContPlHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Item_ContPlHist")
            Else
                Item_ContPlHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Serv_ContPlHist() As String
        Get
            If MyBase.IsColumnNull("Serv_ContPlHist") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_ContPlHist, "Serv_ContPlHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Serv_ContPlHist")
            Else
                Serv_ContPlHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Ins_ContPlHist() As String
        Get
            If MyBase.IsColumnNull("Ins_ContPlHist") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Ins_ContPlHist, "Ins_ContPlHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Ins_ContPlHist")
            Else
                Ins_ContPlHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For the amounts, "" makes the column NULL. GetInfoData then leaves that amount out of the
    ''' info it builds.
    ''' </summary>
    Public Overridable Property s_ValorVinc_ContPlHist() As String
        Get
            If MyBase.IsColumnNull("ValorVinc_ContPlHist") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorVinc_ContPlHist, "ValorVinc_ContPlHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorVinc_ContPlHist")
            Else
                ValorVinc_ContPlHist = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorAprov_ContPlHist() As String
        Get
            If MyBase.IsColumnNull("ValorAprov_ContPlHist") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorAprov_ContPlHist, "ValorAprov_ContPlHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorAprov_ContPlHist")
            Else
                ValorAprov_ContPlHist = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The WhereClause is created on first use and kept for the entity's lifetime. Conditions
    ''' added through it stay on MyBase.Query until WhereClauseReset is called.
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
    ''' Built on first read, like Where. Its aggregate parameters stay on MyBase.Query until
    ''' AggregateClauseReset is called.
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
        Dim sbColunas As StringBuilder = New StringBuilder()
        Dim sbValores As StringBuilder = New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' CreateParameters must run before the loop, because the loop takes the column names only
        ' from cmd.Parameters.
        CreateParameters(cmd)
        For Each param As UAUADODB.Parameter In cmd.Parameters
            sbColunas.Append("[")
            ' Replace removes every "@" in the name, not only the leading one, so a column
            ' name must not contain "@".
            sbColunas.Append(param.Name.Replace("@", ""))
            sbColunas.Append("],")
            sbValores.Append("?,")
        Next
        ' Example: the eleven parameters give
        ' "[EmpresaContHist_ContPlHist],...,[ValorAprov_ContPlHist]" and
        ' "?,?,?,?,?,?,?,?,?,?,?". ToString(0, Length - 1) drops the trailing comma. The
        ' placeholders are positional, and the columns line up with the bound values only
        ' because both lists come from the same pass over cmd.Parameters. With no parameters
        ' the length would be -1 and ToString would throw. CreateParameters always appends
        ' eleven, so this cannot happen.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColunas.ToString(0, sbColunas.Length - 1), sbValores.ToString(0, sbValores.Length - 1))
        ' No parameter values are assigned in this method; the command carries only the
        ' definitions appended by CreateParameters.
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' Unlike the insert, the update text is not assembled here. This method prepares only the
        ' command object, its type and its parameter list.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The UPDATE text is built from the full eleven-parameter list; GetSQLUpdate decides
        ' how they are used.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sb As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the nine key columns are bound for a delete, in the same order as the first
        ' nine lines of CreateParameters. The two amount columns play no part in choosing the
        ' row.
        cmd.Parameters.Append(Parameters.EmpresaContHist_ContPlHist)
        cmd.Parameters.Append(Parameters.CodContHist_ContPlHist)
        cmd.Parameters.Append(Parameters.NumContHist_ContPlHist)
        cmd.Parameters.Append(Parameters.Obra_ContPlHist)
        cmd.Parameters.Append(Parameters.Contrato_ContPlHist)
        cmd.Parameters.Append(Parameters.Produto_ContPlHist)
        cmd.Parameters.Append(Parameters.Item_ContPlHist)
        cmd.Parameters.Append(Parameters.Serv_ContPlHist)
        cmd.Parameters.Append(Parameters.Ins_ContPlHist)
        ' The declaration text is built from cmd.Parameters, so all nine Appends must come
        ' before this line.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' Example: the text reads as the parameter declaration, then "DELETE FROM [ContratoPlHist]
        ' WHERE ", then the predicate from GetWherePrimaryKey. That is the same predicate
        ' LoadByPrimaryKey appends to its SELECT.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The append order here is the binding order for the positional "?" placeholders of
    ''' GetInsertCommand, and it is the list GetUpdateCommand receives. Adding a column needs a
    ''' line here, a Parameters property, a typed and a string property, and entries in both
    ''' ColumnNames and ContratoPlHistColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' Each Append reads a Parameters property, which runs a new CriaADODBAParameter call, so
        ' this command's list is filled from fresh calls rather than a shared list.
        cmd.Parameters.Append(Parameters.EmpresaContHist_ContPlHist)
        cmd.Parameters.Append(Parameters.CodContHist_ContPlHist)
        cmd.Parameters.Append(Parameters.NumContHist_ContPlHist)
        cmd.Parameters.Append(Parameters.Obra_ContPlHist)
        cmd.Parameters.Append(Parameters.Contrato_ContPlHist)
        cmd.Parameters.Append(Parameters.Produto_ContPlHist)
        cmd.Parameters.Append(Parameters.Item_ContPlHist)
        cmd.Parameters.Append(Parameters.Serv_ContPlHist)
        cmd.Parameters.Append(Parameters.Ins_ContPlHist)
        cmd.Parameters.Append(Parameters.ValorVinc_ContPlHist)
        cmd.Parameters.Append(Parameters.ValorAprov_ContPlHist)
    End Sub

    ''' <summary>
    ''' These nine names must match the nine parameters bound in LoadByPrimaryKey and
    ''' GetDeleteCommand; ValorVinc and ValorAprov are left out. This array is alphabetical,
    ''' unlike the parameter order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A new array is built on every call, so a caller that changes the returned array does not
        ' affect later calls.
        Return New String() {"CodContHist_ContPlHist", "Contrato_ContPlHist", "EmpresaContHist_ContPlHist", "Ins_ContPlHist", "Item_ContPlHist", "NumContHist_ContPlHist", "Obra_ContPlHist", "Produto_ContPlHist", "Serv_ContPlHist"}
    End Function
#End Region

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward, so each call
    ''' costs up to Index steps. Example with RowCount = 5: Index 3 rewinds and steps three
    ''' times to the fourth row. Index 0 or any negative value stays on the first row. Index 5
    ''' or more steps four times, to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' Example with RowCount 0: Index 0 takes this branch, Rewind runs, and the loop 0 To -2
        ' makes no steps.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' Stepping RowCount - 1 times from the first row lands on the last row. With RowCount
            ' 1 the loop runs 0 To -1 and makes no steps.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Exit Sub
        End If
        If Index <= 0 Then
            MyBase.Rewind()
            Exit Sub
        End If
        MyBase.Rewind()
        ' Example with RowCount 5 and Index 2: rewind, then MoveNext twice, ending on the third
        ' row.
        For i = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' The proxy is created and passed to MyBase.Query.SetJoins on the first read only. Later
    ''' reads return the same proxy, so SetJoins runs once per entity.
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

#Region "Validation and Info"
    ''' <summary>
    ''' All validation for Insert, Alter and AddNew(info) goes through here. The bare Throw
    ''' rethrows the exception with its stack unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objContratoPlHistInfo As ContratoPlHistInfo)
        ' ValidaDadosNotNull is the only check run here, so a new rule for Insert, Alter and
        ' AddNew(info) belongs in this Try.
        Try
            ValidaDadosNotNull(objContratoPlHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this with the nine key values before any delete is attempted.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal CodContHist_ContPlHist As Integer, ByVal Contrato_ContPlHist As Integer, ByVal EmpresaContHist_ContPlHist As Short, ByVal Ins_ContPlHist As String, ByVal Item_ContPlHist As String, ByVal NumContHist_ContPlHist As Integer, ByVal Obra_ContPlHist As String, ByVal Produto_ContPlHist As Integer, ByVal Serv_ContPlHist As String)
    End Sub

    ''' <summary>
    ''' Only the four string key columns are checked, because the numeric keys are value types
    ''' and cannot be Nothing. An empty string passes this check. Every missing name is
    ''' collected before throwing, so one exception lists them all, for example
    ''' "Obra_ContPlHist,Ins_ContPlHist," with the trailing comma kept.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objContratoPlHistInfo As ContratoPlHistInfo)
        Dim sCampos As String = ""
        Try
            ' If objContratoPlHistInfo is itself Nothing, this first property read raises a
            ' NullReferenceException, which the Catch rethrows.
            If objContratoPlHistInfo.Obra_ContPlHist Is Nothing Then
                sCampos &= "Obra_ContPlHist,"
            End If
            If objContratoPlHistInfo.Item_ContPlHist Is Nothing Then
                sCampos &= "Item_ContPlHist,"
            End If
            If objContratoPlHistInfo.Serv_ContPlHist Is Nothing Then
                sCampos &= "Serv_ContPlHist,"
            End If
            If objContratoPlHistInfo.Ins_ContPlHist Is Nothing Then
                sCampos &= "Ins_ContPlHist,"
            End If
            ' An empty sCampos means all four string keys were set, and the method returns without
            ' throwing.
            If sCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", sCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This works as an in-memory upsert. When rows are loaded and one has the same key, that
    ''' row becomes current and is overwritten; otherwise a new row is added. An empty recordset
    ''' skips the lookup and always adds. Validation runs first, so a rejected info leaves the
    ''' recordset unchanged.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objContratoPlHistInfo As ContratoPlHistInfo)
        Try
            ValidaDados(objContratoPlHistInfo)
            ' Example: with three rows loaded and a key equal to the second row's, the search
            ' leaves the cursor on that row and the writes below replace its values. A key not
            ' among them leaves the cursor at EOF, and a fourth row is added.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objContratoPlHistInfo)
                ' An EOF cursor after the search is taken to mean no row matched, and only
                ' then is a row appended. A repeated key therefore updates the loaded row
                ' rather than adding a second one.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' This calls MyBase.AddNew, so an override of AddNew() in a derived class
                    ' is not run by this overload.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Key fields are written even when an existing row was found. They carry the same
            ' values, so that row keeps its key.
            EmpresaContHist_ContPlHist = objContratoPlHistInfo.EmpresaContHist_ContPlHist
            CodContHist_ContPlHist = objContratoPlHistInfo.CodContHist_ContPlHist
            NumContHist_ContPlHist = objContratoPlHistInfo.NumContHist_ContPlHist
            Obra_ContPlHist = objContratoPlHistInfo.Obra_ContPlHist
            Contrato_ContPlHist = objContratoPlHistInfo.Contrato_ContPlHist
            Produto_ContPlHist = objContratoPlHistInfo.Produto_ContPlHist
            Item_ContPlHist = objContratoPlHistInfo.Item_ContPlHist
            Serv_ContPlHist = objContratoPlHistInfo.Serv_ContPlHist
            Ins_ContPlHist = objContratoPlHistInfo.Ins_ContPlHist
            ' The null state of each amount is copied rather than a zero, so a missing amount
            ' stays NULL in the row instead of becoming 0.
            If objContratoPlHistInfo.IsColumnNull(objContratoPlHistInfo.ColumnNames().ValorVinc_ContPlHist) Then
                MyBase.SetColumnNull(objContratoPlHistInfo.ColumnNames().ValorVinc_ContPlHist)
            Else
                ValorVinc_ContPlHist = objContratoPlHistInfo.ValorVinc_ContPlHist
            End If
            If objContratoPlHistInfo.IsColumnNull(objContratoPlHistInfo.ColumnNames().ValorAprov_ContPlHist) Then
                MyBase.SetColumnNull(objContratoPlHistInfo.ColumnNames().ValorAprov_ContPlHist)
            Else
                ValorAprov_ContPlHist = objContratoPlHistInfo.ValorAprov_ContPlHist
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so an info missing a string key never reaches
    ''' MyBase.Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objContratoPlHistInfo As ContratoPlHistInfo)
        Try
            ValidaDados(objContratoPlHistInfo)
            ' The info is passed on unchanged after validation; how the row is written is decided
            ' by the base Insert.
            MyBase.Insert(objContratoPlHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base update, so an info missing a string key never reaches
    ''' MyBase.Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objContratoPlHistInfo As ContratoPlHistInfo)
        Try
            ValidaDados(objContratoPlHistInfo)
            ' As with Insert, the info reaches the base Alter unchanged, and any exception from
            ' either step is rethrown as is.
            MyBase.Alter(objContratoPlHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This builds an info holding only the key values and delegates to the info overload.
    ''' ValorVinc and ValorAprov are left at their defaults.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodContHist_ContPlHist As Integer, ByVal Contrato_ContPlHist As Integer, ByVal EmpresaContHist_ContPlHist As Short, ByVal Ins_ContPlHist As String, ByVal Item_ContPlHist As String, ByVal NumContHist_ContPlHist As Integer, ByVal Obra_ContPlHist As String, ByVal Produto_ContPlHist As Integer, ByVal Serv_ContPlHist As String)
        Try
            ' ValidaDELETE runs here and runs again inside Delete(info) with the same nine values.
            ValidaDELETE(CodContHist_ContPlHist, Contrato_ContPlHist, EmpresaContHist_ContPlHist, Ins_ContPlHist, Item_ContPlHist, NumContHist_ContPlHist, Obra_ContPlHist, Produto_ContPlHist, Serv_ContPlHist)
            Dim objInfo As ContratoPlHistInfo = New ContratoPlHistInfo()
            objInfo.EmpresaContHist_ContPlHist = EmpresaContHist_ContPlHist
            objInfo.CodContHist_ContPlHist = CodContHist_ContPlHist
            objInfo.NumContHist_ContPlHist = NumContHist_ContPlHist
            objInfo.Obra_ContPlHist = Obra_ContPlHist
            objInfo.Contrato_ContPlHist = Contrato_ContPlHist
            objInfo.Produto_ContPlHist = Produto_ContPlHist
            objInfo.Item_ContPlHist = Item_ContPlHist
            objInfo.Serv_ContPlHist = Serv_ContPlHist
            objInfo.Ins_ContPlHist = Ins_ContPlHist
            ' This resolves to the ContratoPlHistInfo overload, so the local recordset sync done
            ' there also applies to calls made with separate key values.
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The delete goes through the base class first. When rows are loaded, the same key is then
    ''' removed from the local recordset so the loaded rows keep matching the table. Position
    ''' and filter are saved before the search and restored after it, because the search
    ''' repositions the cursor.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objContratoPlHistInfo As ContratoPlHistInfo)
        Dim objContratoPlHist As ContratoPlHist = New ContratoPlHist()
        Try
            ' Unlike Insert, Alter and AddNew(info), this path does not call ValidaDados, so
            ' string keys that are Nothing are not rejected here.
            ValidaDELETE(objContratoPlHistInfo.CodContHist_ContPlHist, objContratoPlHistInfo.Contrato_ContPlHist, objContratoPlHistInfo.EmpresaContHist_ContPlHist, objContratoPlHistInfo.Ins_ContPlHist, objContratoPlHistInfo.Item_ContPlHist, objContratoPlHistInfo.NumContHist_ContPlHist, objContratoPlHistInfo.Obra_ContPlHist, objContratoPlHistInfo.Produto_ContPlHist, objContratoPlHistInfo.Serv_ContPlHist)
            ' The base delete runs before the local lookup. If it throws, the Catch rethrows and
            ' the loaded recordset is left as it was.
            MyBase.Delete(objContratoPlHistInfo)
            ' With no rows loaded there is nothing to keep in step, so only the base delete
            ' happens.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a fresh info that carries only the nine key fields of the
                ' argument.
                Dim objInfo As ContratoPlHistInfo = New ContratoPlHistInfo()
                objInfo.EmpresaContHist_ContPlHist = objContratoPlHistInfo.EmpresaContHist_ContPlHist
                objInfo.CodContHist_ContPlHist = objContratoPlHistInfo.CodContHist_ContPlHist
                objInfo.NumContHist_ContPlHist = objContratoPlHistInfo.NumContHist_ContPlHist
                objInfo.Obra_ContPlHist = objContratoPlHistInfo.Obra_ContPlHist
                objInfo.Contrato_ContPlHist = objContratoPlHistInfo.Contrato_ContPlHist
                objInfo.Produto_ContPlHist = objContratoPlHistInfo.Produto_ContPlHist
                objInfo.Item_ContPlHist = objContratoPlHistInfo.Item_ContPlHist
                objInfo.Serv_ContPlHist = objContratoPlHistInfo.Serv_ContPlHist
                objInfo.Ins_ContPlHist = objContratoPlHistInfo.Ins_ContPlHist
                ' Because the search uses a key-only info, it sees no amount values even when the
                ' caller's info carries them.
                MyBase.FindByPrimaryKey(objInfo)
                ' A key that is not among the loaded rows leaves the recordset as it was, and
                ' no error is raised.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' The delete and AcceptChanges are both scoped with adAffectCurrent to the
                    ' one matched row.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' This also runs when the key was not found, so the caller's position and
                ' filter survive either way.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new ContratoPlHistInfo, so callers get a separate object
    ''' from the recordset.
    ''' </summary>
    Public Function GetInfoData() As ContratoPlHistInfo
        Dim objInfo As ContratoPlHistInfo = New ContratoPlHistInfo()
        ' The copy is skipped when EOF or BOF is set, which ADO reports when there is no
        ' current row. In that case a new info with default values is returned, not Nothing.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            ' Key values are copied without IsColumnNull tests, unlike the two amounts below.
            objInfo.EmpresaContHist_ContPlHist = EmpresaContHist_ContPlHist
            objInfo.CodContHist_ContPlHist = CodContHist_ContPlHist
            objInfo.NumContHist_ContPlHist = NumContHist_ContPlHist
            objInfo.Obra_ContPlHist = Obra_ContPlHist
            objInfo.Contrato_ContPlHist = Contrato_ContPlHist
            objInfo.Produto_ContPlHist = Produto_ContPlHist
            objInfo.Item_ContPlHist = Item_ContPlHist
            objInfo.Serv_ContPlHist = Serv_ContPlHist
            objInfo.Ins_ContPlHist = Ins_ContPlHist
            ' A NULL amount is not copied, so the info keeps whatever its own constructor set for
            ' that field.
            If Not MyBase.IsColumnNull("ValorVinc_ContPlHist") Then
                objInfo.ValorVinc_ContPlHist = ValorVinc_ContPlHist
            End If
            If Not MyBase.IsColumnNull("ValorAprov_ContPlHist") Then
                objInfo.ValorAprov_ContPlHist = ValorAprov_ContPlHist
            End If
        End If
        Return objInfo
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, and nothing is cached here. Types
    ''' must agree with the typed properties: SmallInt for the Short EmpresaContHist key, Int
    ''' for the Integer keys, VarChar for the text keys and adDouble for the two Double amounts.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' Parameter names carry the "@" prefix. GetInsertCommand and AddJoinCondition strip it to
        ''' get the column name, so each name must be "@" followed by the matching ColumnNames
        ''' constant.
        ''' </summary>
        Public Shared ReadOnly Property EmpresaContHist_ContPlHist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaContHist_ContPlHist", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodContHist_ContPlHist() As UAUADODB.Parameter
            Get
                ' The numeric types pass 0 as the size argument; only the VarChar parameters give
                ' a length.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodContHist_ContPlHist", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumContHist_ContPlHist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumContHist_ContPlHist", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_ContPlHist() As UAUADODB.Parameter
            Get
                ' Obra is declared with size 5, Item with 50, and Serv and Ins with 10. Keep
                ' these sizes in step with the table's column definitions.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_ContPlHist", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_ContPlHist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_ContPlHist", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Produto_ContPlHist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Produto_ContPlHist", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Item_ContPlHist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Item_ContPlHist", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_ContPlHist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Serv_ContPlHist", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Ins_ContPlHist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ins_ContPlHist", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property ValorVinc_ContPlHist() As UAUADODB.Parameter
            Get
                ' The amounts use the UAUADODB.DataTypeEnum form of CriaADODBAParameter rather
                ' than SqlDbType, and pass 18 and the Short 6 as extra arguments. The second
                ' amount below uses the same values.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorVinc_ContPlHist", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property ValorAprov_ContPlHist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorAprov_ContPlHist", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

    End Class
#End Region

#Region "Column Names"
    ''' <summary>
    ''' This COM-visible class exposes the same names as the ColumnNames constants, which are
    ''' ComVisible(False), and COM callers reach it through ColumnNamesCOM. Change both lists
    ''' together.
    ''' </summary>
    <ComClass()>
    Public Class ContratoPlHistColumnNames

        ''' <summary>
        ''' A public parameterless constructor is what lets COM clients create this ComClass.
        ''' </summary>
        Public Sub New()
        End Sub

        Public ReadOnly Property EmpresaContHist_ContPlHist() As String
            Get
                Return "EmpresaContHist_ContPlHist"
            End Get
        End Property

        Public ReadOnly Property CodContHist_ContPlHist() As String
            Get
                Return "CodContHist_ContPlHist"
            End Get
        End Property

        Public ReadOnly Property NumContHist_ContPlHist() As String
            Get
                Return "NumContHist_ContPlHist"
            End Get
        End Property

        Public ReadOnly Property Obra_ContPlHist() As String
            Get
                Return "Obra_ContPlHist"
            End Get
        End Property

        Public ReadOnly Property Contrato_ContPlHist() As String
            Get
                Return "Contrato_ContPlHist"
            End Get
        End Property

        Public ReadOnly Property Produto_ContPlHist() As String
            Get
                Return "Produto_ContPlHist"
            End Get
        End Property

        Public ReadOnly Property Item_ContPlHist() As String
            Get
                Return "Item_ContPlHist"
            End Get
        End Property

        Public ReadOnly Property Serv_ContPlHist() As String
            Get
                Return "Serv_ContPlHist"
            End Get
        End Property

        Public ReadOnly Property Ins_ContPlHist() As String
            Get
                Return "Ins_ContPlHist"
            End Get
        End Property

        Public ReadOnly Property ValorVinc_ContPlHist() As String
            Get
                Return "ValorVinc_ContPlHist"
            End Get
        End Property

        Public ReadOnly Property ValorAprov_ContPlHist() As String
            Get
                Return "ValorAprov_ContPlHist"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These compile-time constants are used by the where, aggregate and join tear-offs. Their
    ''' text must equal the table's column names and the Parameters names without "@".
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Const values are compiled into the code that uses them, so changing a name here requires
        ''' rebuilding those callers as well as this class.
        ''' </summary>
        Public Const EmpresaContHist_ContPlHist As String = "EmpresaContHist_ContPlHist"
        Public Const CodContHist_ContPlHist As String = "CodContHist_ContPlHist"
        Public Const NumContHist_ContPlHist As String = "NumContHist_ContPlHist"
        Public Const Obra_ContPlHist As String = "Obra_ContPlHist"
        Public Const Contrato_ContPlHist As String = "Contrato_ContPlHist"
        Public Const Produto_ContPlHist As String = "Produto_ContPlHist"
        Public Const Item_ContPlHist As String = "Item_ContPlHist"
        Public Const Serv_ContPlHist As String = "Serv_ContPlHist"
        Public Const Ins_ContPlHist As String = "Ins_ContPlHist"
        Public Const ValorVinc_ContPlHist As String = "ValorVinc_ContPlHist"
        Public Const ValorAprov_ContPlHist As String = "ValorAprov_ContPlHist"
    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Private to this class, so only the typed and string properties above reach these slots.
    ''' </summary>
    Private Class MyFields
        Private _EmpresaContHist_ContPlHist As UAUADODB.Field
        Private _CodContHist_ContPlHist As UAUADODB.Field
        Private _NumContHist_ContPlHist As UAUADODB.Field
        Private _Obra_ContPlHist As UAUADODB.Field
        Private _Contrato_ContPlHist As UAUADODB.Field
        Private _Produto_ContPlHist As UAUADODB.Field
        Private _Item_ContPlHist As UAUADODB.Field
        Private _Serv_ContPlHist As UAUADODB.Field
        Private _Ins_ContPlHist As UAUADODB.Field
        Private _ValorVinc_ContPlHist As UAUADODB.Field
        Private _ValorAprov_ContPlHist As UAUADODB.Field

        ''' <summary>
        ''' Each property here is a plain get and set with no logic; the value read is what GetField
        ''' receives.
        ''' </summary>
        Public Property EmpresaContHist_ContPlHist() As UAUADODB.Field
            Get
                Return _EmpresaContHist_ContPlHist
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _EmpresaContHist_ContPlHist = Value
            End Set
        End Property

        Public Property CodContHist_ContPlHist() As UAUADODB.Field
            Get
                Return _CodContHist_ContPlHist
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodContHist_ContPlHist = Value
            End Set
        End Property

        Public Property NumContHist_ContPlHist() As UAUADODB.Field
            Get
                Return _NumContHist_ContPlHist
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumContHist_ContPlHist = Value
            End Set
        End Property

        Public Property Obra_ContPlHist() As UAUADODB.Field
            Get
                Return _Obra_ContPlHist
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obra_ContPlHist = Value
            End Set
        End Property

        Public Property Contrato_ContPlHist() As UAUADODB.Field
            Get
                Return _Contrato_ContPlHist
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Contrato_ContPlHist = Value
            End Set
        End Property

        Public Property Produto_ContPlHist() As UAUADODB.Field
            Get
                Return _Produto_ContPlHist
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Produto_ContPlHist = Value
            End Set
        End Property

        Public Property Item_ContPlHist() As UAUADODB.Field
            Get
                Return _Item_ContPlHist
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Item_ContPlHist = Value
            End Set
        End Property

        Public Property Serv_ContPlHist() As UAUADODB.Field
            Get
                Return _Serv_ContPlHist
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Serv_ContPlHist = Value
            End Set
        End Property

        Public Property Ins_ContPlHist() As UAUADODB.Field
            Get
                Return _Ins_ContPlHist
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Ins_ContPlHist = Value
            End Set
        End Property

        Public Property ValorVinc_ContPlHist() As UAUADODB.Field
            Get
                Return _ValorVinc_ContPlHist
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorVinc_ContPlHist = Value
            End Set
        End Property

        Public Property ValorAprov_ContPlHist() As UAUADODB.Field
            Get
                Return _ValorAprov_ContPlHist
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorAprov_ContPlHist = Value
            End Set
        End Property
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' ComVisible(False) keeps this clause and its tear-off out of the COM surface.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Holds the owning clause so the getters can reach its private _entity; a nested class
            ''' may read private members of the class that contains it.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read creates a new WhereParameter and registers it with the query. Reading
            ''' a TearOff property directly twice therefore adds two conditions on the same
            ''' column; the cached properties of WhereClause avoid that.
            ''' </summary>
            Public ReadOnly Property EmpresaContHist_ContPlHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Each condition starts with Operand.Equal and the column's Parameters
                    ' definition, and is registered under the entity's QuerySource.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.EmpresaContHist_ContPlHist, Parameters.EmpresaContHist_ContPlHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodContHist_ContPlHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodContHist_ContPlHist, Parameters.CodContHist_ContPlHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContHist_ContPlHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumContHist_ContPlHist, Parameters.NumContHist_ContPlHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ContPlHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_ContPlHist, Parameters.Obra_ContPlHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_ContPlHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Contrato_ContPlHist, Parameters.Contrato_ContPlHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Produto_ContPlHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Produto_ContPlHist, Parameters.Produto_ContPlHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_ContPlHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Item_ContPlHist, Parameters.Item_ContPlHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_ContPlHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Serv_ContPlHist, Parameters.Serv_ContPlHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ins_ContPlHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Ins_ContPlHist, Parameters.Ins_ContPlHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The amount columns can be filtered the same way as the keys, using their adDouble
            ''' parameter definitions.
            ''' </summary>
            Public ReadOnly Property ValorVinc_ContPlHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ValorVinc_ContPlHist, Parameters.ValorVinc_ContPlHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorAprov_ContPlHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ValorAprov_ContPlHist, Parameters.ValorAprov_ContPlHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Assigned only in the constructor.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read adds an Equal condition for this column to the query and caches it.
        ''' Later reads return the same WhereParameter, so using this property repeatedly adds
        ''' one condition, not several, until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property EmpresaContHist_ContPlHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _EmpresaContHist_ContPlHist_W Is Nothing Then
                    _EmpresaContHist_ContPlHist_W = TearOff.EmpresaContHist_ContPlHist
                End If
                Return _EmpresaContHist_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property CodContHist_ContPlHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodContHist_ContPlHist_W Is Nothing Then
                    _CodContHist_ContPlHist_W = TearOff.CodContHist_ContPlHist
                End If
                Return _CodContHist_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property NumContHist_ContPlHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumContHist_ContPlHist_W Is Nothing Then
                    _NumContHist_ContPlHist_W = TearOff.NumContHist_ContPlHist
                End If
                Return _NumContHist_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property Obra_ContPlHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Obra_ContPlHist_W Is Nothing Then
                    _Obra_ContPlHist_W = TearOff.Obra_ContPlHist
                End If
                Return _Obra_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property Contrato_ContPlHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Contrato_ContPlHist_W Is Nothing Then
                    _Contrato_ContPlHist_W = TearOff.Contrato_ContPlHist
                End If
                Return _Contrato_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property Produto_ContPlHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Produto_ContPlHist_W Is Nothing Then
                    _Produto_ContPlHist_W = TearOff.Produto_ContPlHist
                End If
                Return _Produto_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property Item_ContPlHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Item_ContPlHist_W Is Nothing Then
                    _Item_ContPlHist_W = TearOff.Item_ContPlHist
                End If
                Return _Item_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property Serv_ContPlHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Serv_ContPlHist_W Is Nothing Then
                    _Serv_ContPlHist_W = TearOff.Serv_ContPlHist
                End If
                Return _Serv_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property Ins_ContPlHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Ins_ContPlHist_W Is Nothing Then
                    _Ins_ContPlHist_W = TearOff.Ins_ContPlHist
                End If
                Return _Ins_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property ValorVinc_ContPlHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValorVinc_ContPlHist_W Is Nothing Then
                    _ValorVinc_ContPlHist_W = TearOff.ValorVinc_ContPlHist
                End If
                Return _ValorVinc_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property ValorAprov_ContPlHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValorAprov_ContPlHist_W Is Nothing Then
                    _ValorAprov_ContPlHist_W = TearOff.ValorAprov_ContPlHist
                End If
                Return _ValorAprov_ContPlHist_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column, all cleared together by WhereClauseReset.
        ''' </summary>
        Private _EmpresaContHist_ContPlHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodContHist_ContPlHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumContHist_ContPlHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Obra_ContPlHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Contrato_ContPlHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Produto_ContPlHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Item_ContPlHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Serv_ContPlHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Ins_ContPlHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorVinc_ContPlHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValorAprov_ContPlHist_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives every condition; it is the object the Where property
        ''' passed in as Me.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        ''' <summary>
        ''' Created on the first read of TearOff and reused by every cached property.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Both steps are needed. Clearing only the caches would leave the old conditions in
        ''' the query. Flushing only the query would leave these properties returning cached
        ''' parameters that are no longer registered with it.
        ''' </summary>
        Public Sub WhereClauseReset()

            _EmpresaContHist_ContPlHist_W = Nothing
            _CodContHist_ContPlHist_W = Nothing
            _NumContHist_ContPlHist_W = Nothing
            _Obra_ContPlHist_W = Nothing
            _Contrato_ContPlHist_W = Nothing
            _Produto_ContPlHist_W = Nothing
            _Item_ContPlHist_W = Nothing
            _Serv_ContPlHist_W = Nothing
            _Ins_ContPlHist_W = Nothing
            _ValorVinc_ContPlHist_W = Nothing
            _ValorAprov_ContPlHist_W = Nothing
            ' Example: read Where.Obra_ContPlHist, call WhereClauseReset, then read it again. The
            ' second read finds the slot empty, goes through TearOff and registers a new condition
            ' on the flushed query.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity is typed as BusinessEntity, so the clause relies only on its Query and
        ''' QuerySource members.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off exists per clause. It keeps a reference to the clause so its getters
        ''' can reach _entity.Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Hidden from COM like WhereClause; the Aggregate property builds one per entity.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Same wiring as WhereClause: the entity is kept only so its Query can be reached.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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

        ''' <summary>
        ''' Caching works as in the where clause: the first read adds an aggregate parameter for
        ''' the column, and later reads reuse it until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property EmpresaContHist_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _EmpresaContHist_ContPlHist_W Is Nothing Then
                    _EmpresaContHist_ContPlHist_W = TearOff.EmpresaContHist_ContPlHist
                End If
                Return _EmpresaContHist_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property CodContHist_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _CodContHist_ContPlHist_W Is Nothing Then
                    _CodContHist_ContPlHist_W = TearOff.CodContHist_ContPlHist
                End If
                Return _CodContHist_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property NumContHist_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumContHist_ContPlHist_W Is Nothing Then
                    _NumContHist_ContPlHist_W = TearOff.NumContHist_ContPlHist
                End If
                Return _NumContHist_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property Obra_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Obra_ContPlHist_W Is Nothing Then
                    _Obra_ContPlHist_W = TearOff.Obra_ContPlHist
                End If
                Return _Obra_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property Contrato_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Contrato_ContPlHist_W Is Nothing Then
                    _Contrato_ContPlHist_W = TearOff.Contrato_ContPlHist
                End If
                Return _Contrato_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property Produto_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Produto_ContPlHist_W Is Nothing Then
                    _Produto_ContPlHist_W = TearOff.Produto_ContPlHist
                End If
                Return _Produto_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property Item_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Item_ContPlHist_W Is Nothing Then
                    _Item_ContPlHist_W = TearOff.Item_ContPlHist
                End If
                Return _Item_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property Serv_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Serv_ContPlHist_W Is Nothing Then
                    _Serv_ContPlHist_W = TearOff.Serv_ContPlHist
                End If
                Return _Serv_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property Ins_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Ins_ContPlHist_W Is Nothing Then
                    _Ins_ContPlHist_W = TearOff.Ins_ContPlHist
                End If
                Return _Ins_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property ValorVinc_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ValorVinc_ContPlHist_W Is Nothing Then
                    _ValorVinc_ContPlHist_W = TearOff.ValorVinc_ContPlHist
                End If
                Return _ValorVinc_ContPlHist_W
            End Get
        End Property

        Public ReadOnly Property ValorAprov_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ValorAprov_ContPlHist_W Is Nothing Then
                    _ValorAprov_ContPlHist_W = TearOff.ValorAprov_ContPlHist
                End If
                Return _ValorAprov_ContPlHist_W
            End Get
        End Property

        ''' <summary>
        ''' These slots use the same _W suffix as in WhereClause, and AggregateClauseReset clears
        ''' all eleven of them.
        ''' </summary>
        Private _EmpresaContHist_ContPlHist_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _CodContHist_ContPlHist_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumContHist_ContPlHist_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Obra_ContPlHist_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Contrato_ContPlHist_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Produto_ContPlHist_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Item_ContPlHist_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Serv_ContPlHist_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Ins_ContPlHist_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ValorVinc_ContPlHist_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ValorAprov_ContPlHist_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' The per-column cache and the query's aggregate list are cleared together, for the
        ''' same reason as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _EmpresaContHist_ContPlHist_W = Nothing
            _CodContHist_ContPlHist_W = Nothing
            _NumContHist_ContPlHist_W = Nothing
            _Obra_ContPlHist_W = Nothing
            _Contrato_ContPlHist_W = Nothing
            _Produto_ContPlHist_W = Nothing
            _Item_ContPlHist_W = Nothing
            _Serv_ContPlHist_W = Nothing
            _Ins_ContPlHist_W = Nothing
            _ValorVinc_ContPlHist_W = Nothing
            _ValorAprov_ContPlHist_W = Nothing
            ' Example: after two reads of Aggregate.ValorVinc_ContPlHist, one AggregateParameter
            ' is registered. AggregateClauseReset empties the slot and the query's list, and the
            ' next read registers a new one.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the owning AggregateClause so the getters can use its private _entity.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Unlike the cached properties of AggregateClause, each read here adds another
            ''' aggregate parameter to the query.
            ''' </summary>
            Public ReadOnly Property EmpresaContHist_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Unlike the where tear-off, no operand and no QuerySource are passed; the
                    ' parameter holds only the column name and its Parameters definition.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.EmpresaContHist_ContPlHist, Parameters.EmpresaContHist_ContPlHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodContHist_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodContHist_ContPlHist, Parameters.CodContHist_ContPlHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContHist_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumContHist_ContPlHist, Parameters.NumContHist_ContPlHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_ContPlHist, Parameters.Obra_ContPlHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Contrato_ContPlHist, Parameters.Contrato_ContPlHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Produto_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Produto_ContPlHist, Parameters.Produto_ContPlHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Item_ContPlHist, Parameters.Item_ContPlHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Serv_ContPlHist, Parameters.Serv_ContPlHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ins_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Ins_ContPlHist, Parameters.Ins_ContPlHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorVinc_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ValorVinc_ContPlHist, Parameters.ValorVinc_ContPlHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorAprov_ContPlHist() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ValorAprov_ContPlHist, Parameters.ValorAprov_ContPlHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Assigned only in the constructor.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy and offers a join condition for each of this
    ''' table's columns.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Per-column caches filled by the properties below and cleared by ClearJoinConditions.
        ''' AddJoinCondition does not fill them.
        ''' </summary>
        Private _EmpresaContHist_ContPlHist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodContHist_ContPlHist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumContHist_ContPlHist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Obra_ContPlHist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Contrato_ContPlHist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Produto_ContPlHist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Item_ContPlHist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Serv_ContPlHist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Ins_ContPlHist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValorVinc_ContPlHist_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValorAprov_ContPlHist_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' The condition list that matters across wrappers lives in this JoinParameter, not in the
        ''' _J caches.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built on first use around the same JoinParameter this clause wraps.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards unchanged to AddResultColumnFromJoinedTable; no check is made here that
        ''' ColumnName belongs to this table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Forwards to ClearResultColumnFromJoinedTable and leaves the join conditions alone.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's list and the eleven caches together, so no cached property
        ''' returns a condition that is no longer in the list. It is Protected, so only derived
        ''' classes can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _EmpresaContHist_ContPlHist_J = Nothing
            _CodContHist_ContPlHist_J = Nothing
            _NumContHist_ContPlHist_J = Nothing
            _Obra_ContPlHist_J = Nothing
            _Contrato_ContPlHist_J = Nothing
            _Produto_ContPlHist_J = Nothing
            _Item_ContPlHist_J = Nothing
            _Serv_ContPlHist_J = Nothing
            _Ins_ContPlHist_J = Nothing
            _ValorVinc_ContPlHist_J = Nothing
            _ValorAprov_ContPlHist_J = Nothing
        End Sub

        ''' <summary>
        ''' When a condition is already keyed by sColuna, that condition is returned; Operand is
        ''' then ignored and the earlier condition keeps its own operand.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim where As Talledex.UAU.DAL.JoinCondition
            Dim sColuna As String
            If FromJoinClause Is Nothing Then
                ' Without a source join the key looked up is the bare column name, the same
                ' string TearOffJoinParameter looks up.
                sColuna = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: a FromJoinClause with JoinedAlias "C" and parameter "@Obra_ContPlHist"
                ' give the key "[C].[Obra_ContPlHist]". Without FromJoinClause the key is
                ' "Obra_ContPlHist".
                sColuna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(sColuna) Then
                where = _joinparameter.JoinConditions(sColuna)
            Else
                ' New conditions here pass Nothing as the last constructor argument, where the
                ' tear-off properties pass "ContratoPlHist".
                where = New Talledex.UAU.DAL.JoinCondition(sColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(where)
            End If
            Return where
        End Function

        Public ReadOnly Property EmpresaContHist_ContPlHist() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Same lazy pattern as the where clause. The tear-off also searches the list
                ' before creating a condition, so an empty cache slot here does not by itself add
                ' a second condition.
                If _EmpresaContHist_ContPlHist_J Is Nothing Then
                    _EmpresaContHist_ContPlHist_J = TearOff.EmpresaContHist_ContPlHist
                End If
                Return _EmpresaContHist_ContPlHist_J
            End Get
        End Property

        Public ReadOnly Property CodContHist_ContPlHist() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodContHist_ContPlHist_J Is Nothing Then
                    _CodContHist_ContPlHist_J = TearOff.CodContHist_ContPlHist
                End If
                Return _CodContHist_ContPlHist_J
            End Get
        End Property

        Public ReadOnly Property NumContHist_ContPlHist() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumContHist_ContPlHist_J Is Nothing Then
                    _NumContHist_ContPlHist_J = TearOff.NumContHist_ContPlHist
                End If
                Return _NumContHist_ContPlHist_J
            End Get
        End Property

        Public ReadOnly Property Obra_ContPlHist() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Obra_ContPlHist_J Is Nothing Then
                    _Obra_ContPlHist_J = TearOff.Obra_ContPlHist
                End If
                Return _Obra_ContPlHist_J
            End Get
        End Property

        Public ReadOnly Property Contrato_ContPlHist() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Contrato_ContPlHist_J Is Nothing Then
                    _Contrato_ContPlHist_J = TearOff.Contrato_ContPlHist
                End If
                Return _Contrato_ContPlHist_J
            End Get
        End Property

        Public ReadOnly Property Produto_ContPlHist() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Produto_ContPlHist_J Is Nothing Then
                    _Produto_ContPlHist_J = TearOff.Produto_ContPlHist
                End If
                Return _Produto_ContPlHist_J
            End Get
        End Property

        Public ReadOnly Property Item_ContPlHist() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Item_ContPlHist_J Is Nothing Then
                    _Item_ContPlHist_J = TearOff.Item_ContPlHist
                End If
                Return _Item_ContPlHist_J
            End Get
        End Property

        Public ReadOnly Property Serv_ContPlHist() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Serv_ContPlHist_J Is Nothing Then
                    _Serv_ContPlHist_J = TearOff.Serv_ContPlHist
                End If
                Return _Serv_ContPlHist_J
            End Get
        End Property

        Public ReadOnly Property Ins_ContPlHist() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Ins_ContPlHist_J Is Nothing Then
                    _Ins_ContPlHist_J = TearOff.Ins_ContPlHist
                End If
                Return _Ins_ContPlHist_J
            End Get
        End Property

        Public ReadOnly Property ValorVinc_ContPlHist() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorVinc_ContPlHist_J Is Nothing Then
                    _ValorVinc_ContPlHist_J = TearOff.ValorVinc_ContPlHist
                End If
                Return _ValorVinc_ContPlHist_J
            End Get
        End Property

        Public ReadOnly Property ValorAprov_ContPlHist() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorAprov_ContPlHist_J Is Nothing Then
                    _ValorAprov_ContPlHist_J = TearOff.ValorAprov_ContPlHist
                End If
                Return _ValorAprov_ContPlHist_J
            End Get
        End Property

        ''' <summary>
        ''' Works on the JoinParameter directly rather than on a JoinClause, so its properties do
        ''' not depend on the JoinClause caches.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The condition is looked up by column name before one is created, so repeated
            ''' reads find the existing condition instead of adding another. Each of the
            ''' tear-off join properties below follows this pattern.
            ''' </summary>
            Public ReadOnly Property EmpresaContHist_ContPlHist() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("EmpresaContHist_ContPlHist") Then
                        where = _clause.JoinConditions("EmpresaContHist_ContPlHist")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.EmpresaContHist_ContPlHist, Parameters.EmpresaContHist_ContPlHist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoPlHist")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodContHist_ContPlHist() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodContHist_ContPlHist") Then
                        where = _clause.JoinConditions("CodContHist_ContPlHist")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodContHist_ContPlHist, Parameters.CodContHist_ContPlHist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoPlHist")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContHist_ContPlHist() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumContHist_ContPlHist") Then
                        where = _clause.JoinConditions("NumContHist_ContPlHist")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumContHist_ContPlHist, Parameters.NumContHist_ContPlHist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoPlHist")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ContPlHist() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Obra_ContPlHist") Then
                        where = _clause.JoinConditions("Obra_ContPlHist")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Obra_ContPlHist, Parameters.Obra_ContPlHist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoPlHist")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_ContPlHist() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Contrato_ContPlHist") Then
                        where = _clause.JoinConditions("Contrato_ContPlHist")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Contrato_ContPlHist, Parameters.Contrato_ContPlHist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoPlHist")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Produto_ContPlHist() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Produto_ContPlHist") Then
                        where = _clause.JoinConditions("Produto_ContPlHist")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Produto_ContPlHist, Parameters.Produto_ContPlHist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoPlHist")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_ContPlHist() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Item_ContPlHist") Then
                        where = _clause.JoinConditions("Item_ContPlHist")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Item_ContPlHist, Parameters.Item_ContPlHist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoPlHist")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_ContPlHist() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Serv_ContPlHist") Then
                        where = _clause.JoinConditions("Serv_ContPlHist")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Serv_ContPlHist, Parameters.Serv_ContPlHist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoPlHist")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ins_ContPlHist() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Ins_ContPlHist") Then
                        where = _clause.JoinConditions("Ins_ContPlHist")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Ins_ContPlHist, Parameters.Ins_ContPlHist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoPlHist")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The amount columns can serve as join columns too, using Equal and their adDouble
            ''' definitions.
            ''' </summary>
            Public ReadOnly Property ValorVinc_ContPlHist() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorVinc_ContPlHist") Then
                        where = _clause.JoinConditions("ValorVinc_ContPlHist")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ValorVinc_ContPlHist, Parameters.ValorVinc_ContPlHist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoPlHist")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorAprov_ContPlHist() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorAprov_ContPlHist") Then
                        where = _clause.JoinConditions("ValorAprov_ContPlHist")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ValorAprov_ContPlHist, Parameters.ValorAprov_ContPlHist, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoPlHist")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Holds the JoinParameter given to the constructor, the same one the owning JoinClause
            ''' wraps.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' This is the object the Joins property hands to MyBase.Query.SetJoins. Apart from
    ''' ListJoinsParameter's members, it adds only a typed indexer.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' This shadows the base indexer to return a typed JoinClause. A new wrapper is built
        ''' on every read, so the per-column caches and TearOff of an earlier wrapper are not
        ''' reused; the JoinParameter underneath is shared. An alias not in the list gives
        ''' Nothing, so check the result before use.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim objJoinClause As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    ' A fresh JoinClause starts with empty _J caches, but its tear-off properties
                    ' still find any conditions already in the shared JoinParameter's list.
                    objJoinClause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    objJoinClause = Nothing
                End If
                Return objJoinClause
            End Get
        End Property

    End Class
#End Region

End Class
