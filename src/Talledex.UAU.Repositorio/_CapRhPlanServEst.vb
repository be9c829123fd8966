' Persists rows of the CapRhPlanServEst table through a recordset-backed entity: LoadAll and
' LoadByPrimaryKey fill the recordset, and the typed properties and their s_ string forms read and
' write its current row. AddNew, Insert and Alter run ValidaDadosNotNull on a CapRhPlanServEstInfo
' before writing through the base class. The insert, update and delete commands are built from the
' Parameters class in one fixed column order, which CreateParameters and GetDeleteCommand must
' keep in step. Where, Aggregate and Joins hand out per-column condition objects that register
' themselves with the entity's Query, and cached ones stay registered until the matching reset
' clears both the cache and the query. Column names reach SQL both as ColumnNames constants and as
' parameter names stripped of their "@", so the two spellings must agree.
#If COMVERSION Then
#End If
Option Strict On
Option Explicit On 
Imports Talledex.UAU.DAL
Imports UAUADODB
''' <summary>
''' This is the base entity for CapRhPlanServEst. A row is identified by nine key columns, and
''' Qtde_RhServEst is the only non-key column. The typed properties read and write the current
''' row of the loaded recordset.
''' </summary>
Public MustInherit Class _CapRhPlanServEst
    Inherits Talledex.UAU.DAL.SqlClientEntity


    ''' <summary>
    ''' Runs before any member can be used, so QuerySource is already set when LoadAll, the command
    ''' builders or a where registration first read it; nothing else in this class assigns it.
    ''' </summary>
    Public Sub New()
        ' Every statement and every where and aggregate registration in this class uses this
        ' table name.
        Me.QuerySource = "CapRhPlanServEst"
    End Sub


    ''' <summary>
    ''' Only forwards to the base. The AddNew(CapRhPlanServEstInfo) overload below calls
    ''' MyBase.AddNew directly rather than this method, so logic placed here would not run for that
    ''' overload.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub


    ''' <summary>
    ''' Loads the whole table with no WHERE and returns LoadFromSql's result. The table name is used
    ''' without square brackets here, whereas LoadByPrimaryKey and the INSERT and DELETE builders
    ''' wrap it in brackets.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing
        ' No parameters are passed; this loads every row of the table.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function


    ''' <summary>
    ''' Loads the rows whose nine key columns equal the arguments and returns LoadFromSql's result.
    ''' The argument order is alphabetical, matching GetPrimaryKeyFields, ValidaDELETE and the
    ''' key-based Delete. A caller passing values positionally must follow that order, not the
    ''' parameter order of CreateParameters.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Contrato_RhServEst As Integer _
                , ByVal Empresa_RhServEst As Short _
                , ByVal Item_RhServEst As String _
                , ByVal MesPl_RhServEst As DateTime _
                , ByVal NumRhServ_RhServEst As Integer _
                , ByVal Obra_RhServEst As String _
                , ByVal Prod_RhServEst As Integer _
                , ByVal Sequencia_RhServEst As String _
                , ByVal Serv_RhServEst As String _
                ) As Boolean

        ' Keys are the Parameter objects from the Parameters class and values are the boxed
        ' arguments. The same dictionary feeds both the declaration text and LoadFromSql, so a
        ' parameter added here appears in both.
        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim where As String = ""
        ' Parameters go in the same order as CreateParameters and GetDeleteCommand, not the
        ' alphabetical order of this signature and GetPrimaryKeyFields. Each argument is
        ' paired with its own Parameter here, so reordering the signature does not change the
        ' query.
        parameters.Add(_CapRhPlanServEst.Parameters.NumRhServ_RhServEst, CObj(NumRhServ_RhServEst))
        parameters.Add(_CapRhPlanServEst.Parameters.Empresa_RhServEst, CObj(Empresa_RhServEst))
        parameters.Add(_CapRhPlanServEst.Parameters.Obra_RhServEst, CObj(Obra_RhServEst))
        parameters.Add(_CapRhPlanServEst.Parameters.Item_RhServEst, CObj(Item_RhServEst))
        parameters.Add(_CapRhPlanServEst.Parameters.MesPl_RhServEst, CObj(MesPl_RhServEst))
        parameters.Add(_CapRhPlanServEst.Parameters.Serv_RhServEst, CObj(Serv_RhServEst))
        parameters.Add(_CapRhPlanServEst.Parameters.Prod_RhServEst, CObj(Prod_RhServEst))
        parameters.Add(_CapRhPlanServEst.Parameters.Contrato_RhServEst, CObj(Contrato_RhServEst))
        parameters.Add(_CapRhPlanServEst.Parameters.Sequencia_RhServEst, CObj(Sequencia_RhServEst))

        Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' At this point `where` is still empty, so the text ends in "WHERE ". The key
        ' condition from GetWherePrimaryKey is appended only in the LoadFromSql call below,
        ' after the parameter declarations and the SELECT.
        sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where

        where = MyBase.GetWherePrimaryKey()
        ' GetWherePrimaryKey lives in the base class and is also what GetDeleteCommand appends, so
        ' loading by key and deleting by key select rows with the same condition text.
        Return MyBase.LoadFromSql(sql + where, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM is first called; after that, one instance serves this
    ''' entity, since nothing here resets it.
    ''' </summary>
    Private gc As CapRhPlanServEstColumnNames
    ''' <summary>
    ''' The instance is created on the first call and reused after that.
    ''' </summary>
    Public Function ColumnNamesCOM() As CapRhPlanServEstColumnNames
        If (gc Is Nothing) Then
            gc = New CapRhPlanServEstColumnNames
        End If
        Return gc
    End Function

#Region "Where Clause"
#End Region

#Region "Aggregate Clause"
#End Region

    ''' <summary>
    ''' Builds an INSERT of all ten columns whose column list is derived from the parameter names,
    ''' so each parameter name in the Parameters class must be its column name with an "@" in front.
    ''' Placeholders are positional "?" marks, one per parameter, and no parameter values are
    ''' assigned here.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass
        Dim fields As New System.Text.StringBuilder
        Dim values As New System.Text.StringBuilder
        ' adCmdText makes the provider run CommandText as a statement rather than as a table or
        ' stored procedure name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Parameters must be appended before the loop below, because the loop reads this
        ' collection to build both the column list and the placeholders.
        CreateParameters(cmd)

        Dim i As Object
        ' The loop visits parameters in append order, which fixes both the column order and the
        ' placeholder order in one pass.
        For Each i In cmd.Parameters
            ' Enumerating the collection yields Object, and Option Strict On requires this
            ' explicit CType before Name can be read.
            Dim p As Parameter = CType(i, Parameter)
            fields.Append("[")
            ' Replace removes every "@", which in these names is only the leading marker.
            fields.Append(p.Name.Replace("@", ""))
            fields.Append("],")
            ' One "?" per parameter keeps the placeholder count equal to the column count; for
            ' example, after the third parameter values holds "?,?,?,".
            values.Append("?,")
        Next
        ' Each "?" binds by position, so the bracketed column list must follow the parameter
        ' order from CreateParameters. With its ten parameters this gives
        ' "([NumRhServ_RhServEst],...,[Qtde_RhServEst]) VALUES (?,?,?,?,?,?,?,?,?,?)".
        ' ToString(0, Length - 1) drops the trailing comma, and because CreateParameters
        ' always appends ten, the length passed is never negative.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd
    End Function


    ''' <summary>
    ''' Uses the same ten parameters in the same order as the INSERT. The SQL text itself, including
    ''' which columns are set and which identify the row, comes from GetSQLUpdate in the base class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        ' GetSQLUpdate receives the filled collection, so CreateParameters must run first;
        ' swapping the two lines would hand it an empty collection.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function


    ''' <summary>
    ''' Builds a DELETE bound to the nine key columns, with the parameter declarations first and the
    ''' base class's key condition after WHERE.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sql As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As Command = New CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the nine key columns are bound, in the same order as CreateParameters;
        ' Qtde_RhServEst plays no part in locating the row to delete.
        cmd.Parameters.Append(Parameters.NumRhServ_RhServEst)
        cmd.Parameters.Append(Parameters.Empresa_RhServEst)
        cmd.Parameters.Append(Parameters.Obra_RhServEst)
        cmd.Parameters.Append(Parameters.Item_RhServEst)
        cmd.Parameters.Append(Parameters.MesPl_RhServEst)
        cmd.Parameters.Append(Parameters.Serv_RhServEst)
        cmd.Parameters.Append(Parameters.Prod_RhServEst)
        cmd.Parameters.Append(Parameters.Contrato_RhServEst)
        cmd.Parameters.Append(Parameters.Sequencia_RhServEst)

        ' This overload of CriaDeclaracaoParametros takes the command itself rather than a
        ' dictionary, so the declarations cover exactly the nine parameters appended above. The
        ' assignment starts the text, and the next line appends to it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function


    ''' <summary>
    ''' This order is the column order of the INSERT and what GetSQLUpdate receives. The nine
    ''' key parameters come first, and Qtde_RhServEst, the only non-key column, comes last.
    ''' GetDeleteCommand repeats the first nine, so keep both lists in step.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.NumRhServ_RhServEst)
        cmd.Parameters.Append(Parameters.Empresa_RhServEst)
        cmd.Parameters.Append(Parameters.Obra_RhServEst)
        cmd.Parameters.Append(Parameters.Item_RhServEst)
        cmd.Parameters.Append(Parameters.MesPl_RhServEst)
        cmd.Parameters.Append(Parameters.Serv_RhServEst)
        cmd.Parameters.Append(Parameters.Prod_RhServEst)
        cmd.Parameters.Append(Parameters.Contrato_RhServEst)
        cmd.Parameters.Append(Parameters.Sequencia_RhServEst)
        cmd.Parameters.Append(Parameters.Qtde_RhServEst)
    End Sub

    ''' <summary>
    ''' These are in alphabetical order, unlike the parameter order used by the commands. Both
    ''' lists name the same nine columns and must be changed together when a key column changes.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Each string equals the ColumnNames constant of the same name and the matching Parameters
        ' name without its "@".
        Return New String() {"Contrato_RhServEst" _
                             , "Empresa_RhServEst" _
                             , "Item_RhServEst" _
                             , "MesPl_RhServEst" _
                             , "NumRhServ_RhServEst" _
                             , "Obra_RhServEst" _
                             , "Prod_RhServEst" _
                             , "Sequencia_RhServEst" _
                             , "Serv_RhServEst" _
                             }
    End Function

    ''' <summary>
    ''' Index is zero-based and the cursor is moved by rewinding and stepping forward, so cost
    ''' grows with Index. Index at or below zero lands on the first row. Index at or above
    ''' RowCount steps RowCount - 1 times and leaves the cursor on the last row. Example: with
    ''' RowCount 5, Index 3 ends on the fourth row and Index 9 moves four times.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' This test comes first, so with RowCount 0 every Index lands here: Rewind runs and the
        ' loop from 0 To -2 does not execute.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 1 the range is 0 To -1, so no MoveNext runs and the single row stays
            ' current.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' A negative Index is treated as zero rather than rejected.
            Me.Rewind()
        Else
            Me.Rewind()
            For i = 0 To (Index - 1)
                Me.MoveNext()
            Next
        End If
    End Sub

#Region "Joins"

    ''' <summary>
    ''' The proxy is created on first read and handed to the query once through SetJoins; later
    ''' reads return the same proxy.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
    ''' <summary>
    ''' Nothing until Joins is first read. Since nothing in this class resets it, SetJoins runs once
    ''' per entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#End Region

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of caching the result.
    ''' VarChar sizes are Obra 5, Item 50, Serv 10 and Sequencia 20; the fixed-size types pass
    ''' 0.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property NumRhServ_RhServEst() As Parameter
            Get
                ' The "@" prefix is stripped by GetInsertCommand and AddJoinCondition to recover
                ' the column name, so renaming a parameter here renames the column in those
                ' statements.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumRhServ_RhServEst", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_RhServEst() As Parameter
            Get
                ' SmallInt pairs with the Short type of Empresa_RhServEst, both on the typed
                ' property and on the LoadByPrimaryKey and Delete arguments.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_RhServEst", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_RhServEst() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_RhServEst", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Item_RhServEst() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Item_RhServEst", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property MesPl_RhServEst() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@MesPl_RhServEst", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_RhServEst() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Serv_RhServEst", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_RhServEst() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Prod_RhServEst", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_RhServEst() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_RhServEst", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Sequencia_RhServEst() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Sequencia_RhServEst", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_RhServEst() As Parameter
            Get
                ' This is the only parameter declared with an ADO DataTypeEnum instead of an
                ' SqlDbType, through an overload with an extra numeric argument.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Qtde_RhServEst", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class


#Region "Data Hierarchy"
#End Region

    ''' <summary>
    ''' This class exposes the ColumnNames constants as instance properties for COM callers,
    ''' since ColumnNames itself is marked as not COM-visible.
    ''' </summary>
    <ComClass()> _
    Public Class CapRhPlanServEstColumnNames

        ''' <summary>
        ''' Each getter here returns the ColumnNames constant of the same name, so COM callers and
        ''' .NET callers see identical text for all ten columns.
        ''' </summary>
        Public ReadOnly Property NumRhServ_RhServEst() As String
            Get
                Return ColumnNames.NumRhServ_RhServEst
            End Get
        End Property

        Public ReadOnly Property Empresa_RhServEst() As String
            Get
                Return ColumnNames.Empresa_RhServEst
            End Get
        End Property

        Public ReadOnly Property Obra_RhServEst() As String
            Get
                Return ColumnNames.Obra_RhServEst
            End Get
        End Property

        Public ReadOnly Property Item_RhServEst() As String
            Get
                Return ColumnNames.Item_RhServEst
            End Get
        End Property

        Public ReadOnly Property MesPl_RhServEst() As String
            Get
                Return ColumnNames.MesPl_RhServEst
            End Get
        End Property

        Public ReadOnly Property Serv_RhServEst() As String
            Get
                Return ColumnNames.Serv_RhServEst
            End Get
        End Property

        Public ReadOnly Property Prod_RhServEst() As String
            Get
                Return ColumnNames.Prod_RhServEst
            End Get
        End Property

        Public ReadOnly Property Contrato_RhServEst() As String
            Get
                Return ColumnNames.Contrato_RhServEst
            End Get
        End Property

        Public ReadOnly Property Sequencia_RhServEst() As String
            Get
                Return ColumnNames.Sequencia_RhServEst
            End Get
        End Property

        Public ReadOnly Property Qtde_RhServEst() As String
            Get
                Return ColumnNames.Qtde_RhServEst
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The value of each constant is its own identifier. The where, aggregate and join tear-offs
    ''' pass these as column names, and ValidaDadosNotNull and GetPrimaryKeyFields spell the same
    ''' names as literals.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
     Public Class ColumnNames


        Public Const NumRhServ_RhServEst As String = "NumRhServ_RhServEst"
        Public Const Empresa_RhServEst As String = "Empresa_RhServEst"
        Public Const Obra_RhServEst As String = "Obra_RhServEst"
        Public Const Item_RhServEst As String = "Item_RhServEst"
        Public Const MesPl_RhServEst As String = "MesPl_RhServEst"
        Public Const Serv_RhServEst As String = "Serv_RhServEst"
        Public Const Prod_RhServEst As String = "Prod_RhServEst"
        Public Const Contrato_RhServEst As String = "Contrato_RhServEst"
        Public Const Sequencia_RhServEst As String = "Sequencia_RhServEst"
        Public Const Qtde_RhServEst As String = "Qtde_RhServEst"

    End Class


    ''' <summary>
    ''' One UAUADODB.Field slot per column. Every typed property passes its slot together with the
    ''' column name to GetField, so a slot and the name beside it must refer to the same column.
    ''' </summary>
    Private Class MyFields

        Public Property NumRhServ_RhServEst() As UAUADODB.Field
        Public Property Empresa_RhServEst() As UAUADODB.Field
        Public Property Obra_RhServEst() As UAUADODB.Field
        Public Property Item_RhServEst() As UAUADODB.Field
        Public Property MesPl_RhServEst() As UAUADODB.Field
        Public Property Serv_RhServEst() As UAUADODB.Field
        Public Property Prod_RhServEst() As UAUADODB.Field
        Public Property Contrato_RhServEst() As UAUADODB.Field
        Public Property Sequencia_RhServEst() As UAUADODB.Field
        Public Property Qtde_RhServEst() As UAUADODB.Field
    End Class

    ''' <summary>
    ''' One instance per entity; its slots are shared by the typed properties and by the s_ getters.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Typed accessors act on the current row of the recordset. The .NET type of each property
    ''' follows its parameter's declared type: Int to Integer, SmallInt to Short, VarChar to String,
    ''' DateTime to DateTime, and adDouble to Double for Qtde_RhServEst.
    ''' </summary>
    Public Overridable Property NumRhServ_RhServEst() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumRhServ_RhServEst, "NumRhServ_RhServEst"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumRhServ_RhServEst, "NumRhServ_RhServEst"), Value)
        End Set
    End Property

    Public Overridable Property Empresa_RhServEst() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_RhServEst, "Empresa_RhServEst"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_RhServEst, "Empresa_RhServEst"), Value)
        End Set
    End Property

    Public Overridable Property Obra_RhServEst() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_RhServEst, "Obra_RhServEst"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_RhServEst, "Obra_RhServEst"), Value)
        End Set
    End Property

    Public Overridable Property Item_RhServEst() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_RhServEst, "Item_RhServEst"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Item_RhServEst, "Item_RhServEst"), Value)
        End Set
    End Property

    Public Overridable Property MesPl_RhServEst() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.MesPl_RhServEst, "MesPl_RhServEst"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.MesPl_RhServEst, "MesPl_RhServEst"), Value)
        End Set
    End Property

    Public Overridable Property Serv_RhServEst() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Serv_RhServEst, "Serv_RhServEst"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Serv_RhServEst, "Serv_RhServEst"), Value)
        End Set
    End Property

    Public Overridable Property Prod_RhServEst() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Prod_RhServEst, "Prod_RhServEst"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Prod_RhServEst, "Prod_RhServEst"), Value)
        End Set
    End Property

    Public Overridable Property Contrato_RhServEst() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_RhServEst, "Contrato_RhServEst"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_RhServEst, "Contrato_RhServEst"), Value)
        End Set
    End Property

    Public Overridable Property Sequencia_RhServEst() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Sequencia_RhServEst, "Sequencia_RhServEst"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Sequencia_RhServEst, "Sequencia_RhServEst"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the only non-key column. GetInfoData checks IsColumnNull before reading it, and
    ''' AddNew(CapRhPlanServEstInfo) sets it null instead of calling this setter when the Info's
    ''' column is null.
    ''' </summary>
    Public Overridable Property Qtde_RhServEst() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_RhServEst, "Qtde_RhServEst"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Qtde_RhServEst, "Qtde_RhServEst"), Value)
        End Set
    End Property


#Region "String Properties"
#Region "Where Clause"
#End Region
#End Region

    ''' <summary>
    ''' The string properties map NULL to and from String.Empty: reading a null column gives "",
    ''' and assigning "" sets the column to NULL. The VB string "=" treats Nothing as equal to
    ''' "", so assigning Nothing also sets NULL. Any other value is converted and stored through
    ''' the typed property.
    ''' </summary>
    Public Overridable Property s_NumRhServ_RhServEst() As String
        Get
            ' The null check comes before GetField, so a null column never reaches
            ' GetIntegerAsString.
            If MyBase.IsColumnNull("NumRhServ_RhServEst") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumRhServ_RhServEst, "NumRhServ_RhServEst"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumRhServ_RhServEst")
            Else
                ' The parsed value is assigned through the Overridable typed property rather than
                ' the base setter, so an override of NumRhServ_RhServEst also sees values set
                ' through this string form.
                Me.NumRhServ_RhServEst = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_RhServEst() As String
        Get
            If MyBase.IsColumnNull("Empresa_RhServEst") Then
                Return String.Empty
            End If
            ' SetShortAsString in the base class turns the text into a Short, whose range is
            ' -32768 to 32767, before the typed setter stores it.
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_RhServEst, "Empresa_RhServEst"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_RhServEst")
            Else
                Me.Empresa_RhServEst = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this text column an empty string cannot be stored through the s_ property, since ""
    ''' becomes NULL; use Obra_RhServEst for that.
    ''' </summary>
    Public Overridable Property s_Obra_RhServEst() As String
        Get
            If MyBase.IsColumnNull("Obra_RhServEst") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_RhServEst, "Obra_RhServEst"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_RhServEst")
            Else
                ' SetStringAsString converts the text before it goes through the typed property,
                ' whose parameter is VarChar(5); no length check is made in this class.
                Me.Obra_RhServEst = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_RhServEst() As String
        Get
            If MyBase.IsColumnNull("Item_RhServEst") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_RhServEst, "Item_RhServEst"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Item_RhServEst")
            Else
                Me.Item_RhServEst = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' GetDateTimeAsString and SetDateTimeAsString in the base class produce and parse the text, so
    ''' the date format read and accepted here is the one they use.
    ''' </summary>
    Public Overridable Property s_MesPl_RhServEst() As String
        Get
            If MyBase.IsColumnNull("MesPl_RhServEst") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MesPl_RhServEst, "MesPl_RhServEst"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("MesPl_RhServEst")
            Else
                Me.MesPl_RhServEst = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Serv_RhServEst() As String
        Get
            If MyBase.IsColumnNull("Serv_RhServEst") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_RhServEst, "Serv_RhServEst"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Serv_RhServEst")
            Else
                Me.Serv_RhServEst = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Prod_RhServEst() As String
        Get
            If MyBase.IsColumnNull("Prod_RhServEst") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_RhServEst, "Prod_RhServEst"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Prod_RhServEst")
            Else
                Me.Prod_RhServEst = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_RhServEst() As String
        Get
            If MyBase.IsColumnNull("Contrato_RhServEst") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_RhServEst, "Contrato_RhServEst"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Contrato_RhServEst")
            Else
                Me.Contrato_RhServEst = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Sequencia_RhServEst() As String
        Get
            If MyBase.IsColumnNull("Sequencia_RhServEst") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Sequencia_RhServEst, "Sequencia_RhServEst"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Sequencia_RhServEst")
            Else
                Me.Sequencia_RhServEst = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this non-key column, an empty string is the property route to NULL; assigning Nothing to
    ''' the Double property Qtde_RhServEst passes 0 instead.
    ''' </summary>
    Public Overridable Property s_Qtde_RhServEst() As String
        Get
            If MyBase.IsColumnNull("Qtde_RhServEst") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_RhServEst, "Qtde_RhServEst"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Qtde_RhServEst")
            Else
                Me.Qtde_RhServEst = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is created once per entity and reused, and its cached parameters live until
    ''' WhereClauseReset.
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
    ''' Created on first read, like Where. Its cached aggregate parameters stay registered with the
    ''' query until AggregateClauseReset.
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
    ''' Both stay Nothing until Where or Aggregate is first read and are never replaced afterwards.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Called first by AddNew, Insert and Alter. Its only check is ValidaDadosNotNull, so a rule
    ''' added here applies to all three.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCapRhPlanServEstInfo As CapRhPlanServEstInfo)
        Try
            ' The Catch only rethrows with Throw, which keeps the original stack trace; the
            ' same pattern in the methods below adds no handling either.
            ValidaDadosNotNull(objCapRhPlanServEstInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Contrato_RhServEst As Integer _
                , ByVal Empresa_RhServEst As Short _
                , ByVal Item_RhServEst As String _
                , ByVal MesPl_RhServEst As DateTime _
                , ByVal NumRhServ_RhServEst As Integer _
                , ByVal Obra_RhServEst As String _
                , ByVal Prod_RhServEst As Integer _
                , ByVal Sequencia_RhServEst As String _
                , ByVal Serv_RhServEst As String _
                )
    End Sub

    ''' <summary>
    ''' Every missing required field is collected before throwing, so one
    ''' ExceptionValoresInvalidos lists them all, each followed by a comma, e.g.
    ''' "Obra_RhServEst,Serv_RhServEst,". Only Nothing counts as missing: an empty string
    ''' passes. The integer key fields are not checked, so zero passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCapRhPlanServEstInfo As CapRhPlanServEstInfo)
        ' Accumulates the names of missing fields. If it stays empty, every check passed and
        ' nothing is thrown.
        Dim campos As String = ""
        Try
            ' The four string keys are tested with Is Nothing. The Short key Empresa_RhServEst,
            ' like the Integer keys, has no check, so 0 passes.
            If objCapRhPlanServEstInfo.Obra_RhServEst Is Nothing Then
                campos += "Obra_RhServEst,"
            End If
            If objCapRhPlanServEstInfo.Item_RhServEst Is Nothing Then
                campos += "Item_RhServEst,"
            End If
            ' MesPl_RhServEst is a DateTime and can never be Nothing, so an unset month is
            ' detected by comparing it against this midnight value instead of a null check.
            If objCapRhPlanServEstInfo.MesPl_RhServEst = CDate("#12:00:00 AM#") Then
                campos += "MesPl_RhServEst,"
            End If
            If objCapRhPlanServEstInfo.Serv_RhServEst Is Nothing Then
                campos += "Serv_RhServEst,"
            End If
            If objCapRhPlanServEstInfo.Sequencia_RhServEst Is Nothing Then
                campos += "Sequencia_RhServEst,"
            End If
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the recordset is touched, so invalid info leaves no new row
    ''' behind. When rows are loaded and FindByPrimaryKey finds the key, that current row is
    ''' overwritten instead of a duplicate being added. With no rows loaded, a new row is always
    ''' added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCapRhPlanServEstInfo As CapRhPlanServEstInfo)
        Try
            ValidaDados(objCapRhPlanServEstInfo)
            ' With an empty recordset there is nothing to search, so FindByPrimaryKey is skipped
            ' and a row is added directly.
            If MyBase.RowCount <> 0 Then
                ' The search moves the current row. On a match the assignments below overwrite
                ' that row; at EOF a new row is appended and becomes the target.
                MyBase.FindByPrimaryKey(objCapRhPlanServEstInfo)
                ' EOF after the search means no loaded row carries this key.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Every assignment goes to the current row, whichever branch chose it. On an existing
            ' row, the key columns are rewritten with the values the search used.
            Me.NumRhServ_RhServEst = objCapRhPlanServEstInfo.NumRhServ_RhServEst
            Me.Empresa_RhServEst = objCapRhPlanServEstInfo.Empresa_RhServEst
            Me.Obra_RhServEst = objCapRhPlanServEstInfo.Obra_RhServEst
            Me.Item_RhServEst = objCapRhPlanServEstInfo.Item_RhServEst
            Me.MesPl_RhServEst = objCapRhPlanServEstInfo.MesPl_RhServEst
            Me.Serv_RhServEst = objCapRhPlanServEstInfo.Serv_RhServEst
            Me.Prod_RhServEst = objCapRhPlanServEstInfo.Prod_RhServEst
            Me.Contrato_RhServEst = objCapRhPlanServEstInfo.Contrato_RhServEst
            Me.Sequencia_RhServEst = objCapRhPlanServEstInfo.Sequencia_RhServEst
            ' A null Qtde_RhServEst stays null here rather than becoming 0.
            If objCapRhPlanServEstInfo.IsColumnNull(objCapRhPlanServEstInfo.ColumnNames().Qtde_RhServEst) Then
                ' The column name comes from the Info's ColumnNames() but is passed to this
                ' entity's SetColumnNull, so the Info's name for the column must match this
                ' table's column.
                MyBase.SetColumnNull(objCapRhPlanServEstInfo.ColumnNames().Qtde_RhServEst)
            Else
                Me.Qtde_RhServEst = objCapRhPlanServEstInfo.Qtde_RhServEst
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an info missing required fields never reaches MyBase.Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objCapRhPlanServEstInfo As CapRhPlanServEstInfo)
        Try
            ValidaDados(objCapRhPlanServEstInfo)
            MyBase.Insert(objCapRhPlanServEstInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an info missing required fields never reaches MyBase.Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objCapRhPlanServEstInfo As CapRhPlanServEstInfo)
        Try
            ValidaDados(objCapRhPlanServEstInfo)
            MyBase.Alter(objCapRhPlanServEstInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Arguments follow the alphabetical key order of LoadByPrimaryKey. The work is done by the
    ''' Delete(CapRhPlanServEstInfo) overload, which is reached through the Info built below.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Contrato_RhServEst As Integer _
                , ByVal Empresa_RhServEst As Short _
                , ByVal Item_RhServEst As String _
                , ByVal MesPl_RhServEst As DateTime _
                , ByVal NumRhServ_RhServEst As Integer _
                , ByVal Obra_RhServEst As String _
                , ByVal Prod_RhServEst As Integer _
                , ByVal Sequencia_RhServEst As String _
                , ByVal Serv_RhServEst As String _
                )
        Try
            ValidaDELETE(Contrato_RhServEst, Empresa_RhServEst, Item_RhServEst, MesPl_RhServEst, NumRhServ_RhServEst, Obra_RhServEst, Prod_RhServEst, Sequencia_RhServEst, Serv_RhServEst)

            ' Only the nine key fields are set, since the delete needs just the key;
            ' Qtde_RhServEst is left unset.
            Dim objCapRhPlanServEstInfo As CapRhPlanServEstInfo = New CapRhPlanServEstInfo()
            objCapRhPlanServEstInfo.NumRhServ_RhServEst = NumRhServ_RhServEst
            objCapRhPlanServEstInfo.Empresa_RhServEst = Empresa_RhServEst
            objCapRhPlanServEstInfo.Obra_RhServEst = Obra_RhServEst
            objCapRhPlanServEstInfo.Item_RhServEst = Item_RhServEst
            objCapRhPlanServEstInfo.MesPl_RhServEst = MesPl_RhServEst
            objCapRhPlanServEstInfo.Serv_RhServEst = Serv_RhServEst
            objCapRhPlanServEstInfo.Prod_RhServEst = Prod_RhServEst
            objCapRhPlanServEstInfo.Contrato_RhServEst = Contrato_RhServEst
            objCapRhPlanServEstInfo.Sequencia_RhServEst = Sequencia_RhServEst
            ' Overload resolution picks Delete(CapRhPlanServEstInfo), which deletes from the table
            ' first and then from the loaded rows.
            Delete(objCapRhPlanServEstInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The row is removed from the database first. The loaded recordset is then brought in line
    ''' only when it holds rows, so with nothing loaded only the table changes.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objCapRhPlanServEstInfo As CapRhPlanServEstInfo)
        Dim objCapRhPlanServEst As CapRhPlanServEst = New CapRhPlanServEst()
        Try
            ValidaDELETE(objCapRhPlanServEstInfo.Contrato_RhServEst, objCapRhPlanServEstInfo.Empresa_RhServEst, objCapRhPlanServEstInfo.Item_RhServEst, objCapRhPlanServEstInfo.MesPl_RhServEst, objCapRhPlanServEstInfo.NumRhServ_RhServEst, objCapRhPlanServEstInfo.Obra_RhServEst, objCapRhPlanServEstInfo.Prod_RhServEst, objCapRhPlanServEstInfo.Sequencia_RhServEst, objCapRhPlanServEstInfo.Serv_RhServEst)
            ' The table row is removed before any local work. If this call throws, the recordset
            ' steps below are skipped and the exception reaches the caller.
            MyBase.Delete(objCapRhPlanServEstInfo)

            If MyBase.RowCount <> 0 Then
                ' Position and filter are stored before FindByPrimaryKey moves the cursor and
                ' restored at the end, so the caller's cursor and filter survive the delete.
                ' If anything in between throws, RestaurarPosicaoFiltro is not reached.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A separate Info holding only the key fields is built for the search, so any
                ' non-key value in the caller's Info plays no part in finding the local row.
                Dim objCapRhPlanServEstInfoBusca As CapRhPlanServEstInfo = New CapRhPlanServEstInfo()
                objCapRhPlanServEstInfoBusca.NumRhServ_RhServEst = objCapRhPlanServEstInfo.NumRhServ_RhServEst
                objCapRhPlanServEstInfoBusca.Empresa_RhServEst = objCapRhPlanServEstInfo.Empresa_RhServEst
                objCapRhPlanServEstInfoBusca.Obra_RhServEst = objCapRhPlanServEstInfo.Obra_RhServEst
                objCapRhPlanServEstInfoBusca.Item_RhServEst = objCapRhPlanServEstInfo.Item_RhServEst
                objCapRhPlanServEstInfoBusca.MesPl_RhServEst = objCapRhPlanServEstInfo.MesPl_RhServEst
                objCapRhPlanServEstInfoBusca.Serv_RhServEst = objCapRhPlanServEstInfo.Serv_RhServEst
                objCapRhPlanServEstInfoBusca.Prod_RhServEst = objCapRhPlanServEstInfo.Prod_RhServEst
                objCapRhPlanServEstInfoBusca.Contrato_RhServEst = objCapRhPlanServEstInfo.Contrato_RhServEst
                objCapRhPlanServEstInfoBusca.Sequencia_RhServEst = objCapRhPlanServEstInfo.Sequencia_RhServEst
                ' Moves the current row to the match, or to EOF when no loaded row has this key.
                ' The position stored above is what RestaurarPosicaoFiltro later brings back.
                MyBase.FindByPrimaryKey(objCapRhPlanServEstInfoBusca)

                ' When no loaded row matches the key, there is nothing to remove locally, and
                ' this is not an error.
                If Not Me.DefaultView.EOF Then
                    ' MyBase.Delete has already removed the row from the table, so the local
                    ' delete is followed at once by AcceptChanges on the same current row.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs in both outcomes of the EOF test, so the stored position and filter come
                ' back whether or not a local row was removed.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fields are copied unless the view is at BOF or EOF, which is the case when it has no
    ''' current row; then an Info with default values is returned.
    ''' </summary>
    Public Function GetInfoData() As CapRhPlanServEstInfo
        ' Created before the row check, so the caller always receives an object, never Nothing.
        Dim objCapRhPlanServEstInfo As CapRhPlanServEstInfo = New CapRhPlanServEstInfo()

        'Projeto quando carregado sem se dar um filter da erro.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' Values are read through the Overridable typed properties, so an override of any of
            ' them shapes what GetInfoData returns.
            objCapRhPlanServEstInfo.NumRhServ_RhServEst = Me.NumRhServ_RhServEst
            objCapRhPlanServEstInfo.Empresa_RhServEst = Me.Empresa_RhServEst
            objCapRhPlanServEstInfo.Obra_RhServEst = Me.Obra_RhServEst
            objCapRhPlanServEstInfo.Item_RhServEst = Me.Item_RhServEst
            objCapRhPlanServEstInfo.MesPl_RhServEst = Me.MesPl_RhServEst
            objCapRhPlanServEstInfo.Serv_RhServEst = Me.Serv_RhServEst
            objCapRhPlanServEstInfo.Prod_RhServEst = Me.Prod_RhServEst
            objCapRhPlanServEstInfo.Contrato_RhServEst = Me.Contrato_RhServEst
            objCapRhPlanServEstInfo.Sequencia_RhServEst = Me.Sequencia_RhServEst
            ' When the column is null, the Info's Qtde_RhServEst is left unassigned.
            If Not Me.IsColumnNull("Qtde_RhServEst") Then
                objCapRhPlanServEstInfo.Qtde_RhServEst = Me.Qtde_RhServEst
            End If

        End If
        Return objCapRhPlanServEstInfo
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on this table's columns for the entity passed in. Every condition
    ''' goes to that entity's Query under its QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and kept. The tear-off holds no conditions itself; it only
        ''' creates and registers them.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. The cached fields hold parameters already registered with the
        ''' query, so clearing only them would leave the old conditions in the query. Flushing
        ''' only the query would leave the properties returning parameters that are no longer
        ''' registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumRhServ_RhServEst_W = Nothing
            _Empresa_RhServEst_W = Nothing
            _Obra_RhServEst_W = Nothing
            _Item_RhServEst_W = Nothing
            _MesPl_RhServEst_W = Nothing
            _Serv_RhServEst_W = Nothing
            _Prod_RhServEst_W = Nothing
            _Contrato_RhServEst_W = Nothing
            _Sequencia_RhServEst_W = Nothing
            _Qtde_RhServEst_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The parameter is cached, so repeated reads return the one already registered instead
        ''' of adding another condition on the same column.
        ''' </summary>
        Public ReadOnly Property NumRhServ_RhServEst() As WhereParameter
            Get
                If _NumRhServ_RhServEst_W Is Nothing Then
                    _NumRhServ_RhServEst_W = TearOff.NumRhServ_RhServEst
                End If
                Return _NumRhServ_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property Empresa_RhServEst() As WhereParameter
            Get
                If _Empresa_RhServEst_W Is Nothing Then
                    _Empresa_RhServEst_W = TearOff.Empresa_RhServEst
                End If
                Return _Empresa_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property Obra_RhServEst() As WhereParameter
            Get
                If _Obra_RhServEst_W Is Nothing Then
                    _Obra_RhServEst_W = TearOff.Obra_RhServEst
                End If
                Return _Obra_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property Item_RhServEst() As WhereParameter
            Get
                If _Item_RhServEst_W Is Nothing Then
                    _Item_RhServEst_W = TearOff.Item_RhServEst
                End If
                Return _Item_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property MesPl_RhServEst() As WhereParameter
            Get
                If _MesPl_RhServEst_W Is Nothing Then
                    _MesPl_RhServEst_W = TearOff.MesPl_RhServEst
                End If
                Return _MesPl_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property Serv_RhServEst() As WhereParameter
            Get
                If _Serv_RhServEst_W Is Nothing Then
                    _Serv_RhServEst_W = TearOff.Serv_RhServEst
                End If
                Return _Serv_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property Prod_RhServEst() As WhereParameter
            Get
                If _Prod_RhServEst_W Is Nothing Then
                    _Prod_RhServEst_W = TearOff.Prod_RhServEst
                End If
                Return _Prod_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property Contrato_RhServEst() As WhereParameter
            Get
                If _Contrato_RhServEst_W Is Nothing Then
                    _Contrato_RhServEst_W = TearOff.Contrato_RhServEst
                End If
                Return _Contrato_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property Sequencia_RhServEst() As WhereParameter
            Get
                If _Sequencia_RhServEst_W Is Nothing Then
                    _Sequencia_RhServEst_W = TearOff.Sequencia_RhServEst
                End If
                Return _Sequencia_RhServEst_W
            End Get
        End Property

        ''' <summary>
        ''' Qtde_RhServEst is the only non-key column with a where property, and its condition binds
        ''' the adDouble parameter.
        ''' </summary>
        Public ReadOnly Property Qtde_RhServEst() As WhereParameter
            Get
                If _Qtde_RhServEst_W Is Nothing Then
                    _Qtde_RhServEst_W = TearOff.Qtde_RhServEst
                End If
                Return _Qtde_RhServEst_W
            End Get
        End Property


        ''' <summary>
        ''' Every read here builds a new WhereParameter with an Equal operand and registers it
        ''' with the query, so two reads add two conditions. Reading TearOff directly is how a
        ''' second condition on the same column gets added.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning WhereClause so that each property can reach that clause's entity,
            ''' whose Query receives the new condition.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumRhServ_RhServEst() As WhereParameter
                Get
                    ' The column name comes from ColumnNames and the bound parameter from
                    ' Parameters, so both must name the same column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRhServ_RhServEst, Parameters.NumRhServ_RhServEst, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading this property adds
                    ' a condition to the query, even if the result is discarded.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_RhServEst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_RhServEst, Parameters.Empresa_RhServEst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_RhServEst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_RhServEst, Parameters.Obra_RhServEst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_RhServEst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_RhServEst, Parameters.Item_RhServEst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesPl_RhServEst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesPl_RhServEst, Parameters.MesPl_RhServEst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_RhServEst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_RhServEst, Parameters.Serv_RhServEst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_RhServEst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_RhServEst, Parameters.Prod_RhServEst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_RhServEst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_RhServEst, Parameters.Contrato_RhServEst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Sequencia_RhServEst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Sequencia_RhServEst, Parameters.Sequencia_RhServEst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_RhServEst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_RhServEst, Parameters.Qtde_RhServEst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' A nested class can read the private _entity of the WhereClause it holds, and that is
            ''' how the getters reach the entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Each field is Nothing until its property is first read, and WhereClauseReset sets it
        ''' back to Nothing.
        ''' </summary>
        Private _NumRhServ_RhServEst_W As WhereParameter = Nothing
        Private _Empresa_RhServEst_W As WhereParameter = Nothing
        Private _Obra_RhServEst_W As WhereParameter = Nothing
        Private _Item_RhServEst_W As WhereParameter = Nothing
        Private _MesPl_RhServEst_W As WhereParameter = Nothing
        Private _Serv_RhServEst_W As WhereParameter = Nothing
        Private _Prod_RhServEst_W As WhereParameter = Nothing
        Private _Contrato_RhServEst_W As WhereParameter = Nothing
        Private _Sequencia_RhServEst_W As WhereParameter = Nothing
        Private _Qtde_RhServEst_W As WhereParameter = Nothing
        ''' <summary>
        ''' Typed as BusinessEntity rather than as this class, so Query and QuerySource are whatever
        ''' the entity passed to New provides; Where always passes Me.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Per-column AggregateParameter objects are created
    ''' through TearOff, cached by the named properties and registered with the entity's Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per AggregateClause. Like the where tear-off, it stores nothing itself.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Same reasoning as WhereClauseReset: the cached aggregate parameters and the ones
        ''' registered with the query are cleared together.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumRhServ_RhServEst_W = Nothing
        _Empresa_RhServEst_W = Nothing
        _Obra_RhServEst_W = Nothing
        _Item_RhServEst_W = Nothing
        _MesPl_RhServEst_W = Nothing
        _Serv_RhServEst_W = Nothing
        _Prod_RhServEst_W = Nothing
        _Contrato_RhServEst_W = Nothing
        _Sequencia_RhServEst_W = Nothing
        _Qtde_RhServEst_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
  
        ''' <summary>
        ''' This is cached like the where properties, whereas the TearOff property of the same
        ''' name registers a new aggregate on every read.
        ''' </summary>
        Public ReadOnly Property NumRhServ_RhServEst() As AggregateParameter
            Get
                If _NumRhServ_RhServEst_W Is Nothing Then
                    _NumRhServ_RhServEst_W = TearOff.NumRhServ_RhServEst
                End If
                Return _NumRhServ_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property Empresa_RhServEst() As AggregateParameter
            Get
                If _Empresa_RhServEst_W Is Nothing Then
                    _Empresa_RhServEst_W = TearOff.Empresa_RhServEst
                End If
                Return _Empresa_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property Obra_RhServEst() As AggregateParameter
            Get
                If _Obra_RhServEst_W Is Nothing Then
                    _Obra_RhServEst_W = TearOff.Obra_RhServEst
                End If
                Return _Obra_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property Item_RhServEst() As AggregateParameter
            Get
                If _Item_RhServEst_W Is Nothing Then
                    _Item_RhServEst_W = TearOff.Item_RhServEst
                End If
                Return _Item_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property MesPl_RhServEst() As AggregateParameter
            Get
                If _MesPl_RhServEst_W Is Nothing Then
                    _MesPl_RhServEst_W = TearOff.MesPl_RhServEst
                End If
                Return _MesPl_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property Serv_RhServEst() As AggregateParameter
            Get
                If _Serv_RhServEst_W Is Nothing Then
                    _Serv_RhServEst_W = TearOff.Serv_RhServEst
                End If
                Return _Serv_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property Prod_RhServEst() As AggregateParameter
            Get
                If _Prod_RhServEst_W Is Nothing Then
                    _Prod_RhServEst_W = TearOff.Prod_RhServEst
                End If
                Return _Prod_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property Contrato_RhServEst() As AggregateParameter
            Get
                If _Contrato_RhServEst_W Is Nothing Then
                    _Contrato_RhServEst_W = TearOff.Contrato_RhServEst
                End If
                Return _Contrato_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property Sequencia_RhServEst() As AggregateParameter
            Get
                If _Sequencia_RhServEst_W Is Nothing Then
                    _Sequencia_RhServEst_W = TearOff.Sequencia_RhServEst
                End If
                Return _Sequencia_RhServEst_W
            End Get
        End Property

        Public ReadOnly Property Qtde_RhServEst() As AggregateParameter
            Get
                If _Qtde_RhServEst_W Is Nothing Then
                    _Qtde_RhServEst_W = TearOff.Qtde_RhServEst
                End If
                Return _Qtde_RhServEst_W
            End Get
        End Property

        ''' <summary>
        ''' Each read builds a new AggregateParameter and registers it with the query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the owning AggregateClause so the getters can reach its entity's Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
        
            Public ReadOnly Property NumRhServ_RhServEst() As AggregateParameter
                Get
                    ' Unlike the where tear-off, no operand is given, and registration goes
                    ' through AddAggregateParameter without the QuerySource argument.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRhServ_RhServEst, Parameters.NumRhServ_RhServEst)
                    ' As with where conditions, reading the property is enough to register the
                    ' aggregate.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_RhServEst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_RhServEst, Parameters.Empresa_RhServEst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_RhServEst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_RhServEst, Parameters.Obra_RhServEst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_RhServEst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_RhServEst, Parameters.Item_RhServEst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesPl_RhServEst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesPl_RhServEst, Parameters.MesPl_RhServEst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_RhServEst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_RhServEst, Parameters.Serv_RhServEst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_RhServEst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_RhServEst, Parameters.Prod_RhServEst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_RhServEst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_RhServEst, Parameters.Contrato_RhServEst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Sequencia_RhServEst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_RhServEst, Parameters.Sequencia_RhServEst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_RhServEst() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_RhServEst, Parameters.Qtde_RhServEst)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by New and used only to reach the clause's entity.
            ''' </summary>
            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' These hold AggregateParameter objects despite the _W suffix shared with the where cache.
        ''' Each is Nothing until first read and again after AggregateClauseReset.
        ''' </summary>
        Private _NumRhServ_RhServEst_W As AggregateParameter = Nothing
        Private _Empresa_RhServEst_W As AggregateParameter = Nothing
        Private _Obra_RhServEst_W As AggregateParameter = Nothing
        Private _Item_RhServEst_W As AggregateParameter = Nothing
        Private _MesPl_RhServEst_W As AggregateParameter = Nothing
        Private _Serv_RhServEst_W As AggregateParameter = Nothing
        Private _Prod_RhServEst_W As AggregateParameter = Nothing
        Private _Contrato_RhServEst_W As AggregateParameter = Nothing
        Private _Sequencia_RhServEst_W As AggregateParameter = Nothing
        Private _Qtde_RhServEst_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Set once by New; this is the entity whose Query receives every aggregate registered
        ''' through this clause.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "Join Conditions"

    ''' <summary>
    ''' This wraps the JoinParameter of one joined alias; conditions and result columns are
    ''' stored there, not in this object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
        ''' <summary>
        ''' The JoinParameter comes from the JoinsProxy list that Joins passed to Query.SetJoins, so
        ''' conditions added through this clause land in that shared structure.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built over the JoinParameter rather than over this JoinClause, so it
        ''' shares conditions with every other clause for the same alias.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Result columns are kept by the JoinParameter, so they outlive this JoinClause
            ' object.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions stored in the JoinParameter and this clause's cached fields
        ''' together, so that neither returns a condition the other no longer has. Only a derived
        ''' class can call it, since it is Protected.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumRhServ_RhServEst_J = Nothing
            _Empresa_RhServEst_J = Nothing
            _Obra_RhServEst_J = Nothing
            _Item_RhServEst_J = Nothing
            _MesPl_RhServEst_J = Nothing
            _Serv_RhServEst_J = Nothing
            _Prod_RhServEst_J = Nothing
            _Contrato_RhServEst_J = Nothing
            _Sequencia_RhServEst_J = Nothing
            _Qtde_RhServEst_J = Nothing
        End Sub


        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim joinColumnName as String
            If FromJoinClause is Nothing Then
                joinColumnName = ColumnParameter.Name.Replace("@","")
            Else
                joinColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If
            Dim condition As JoinCondition
            ' When a condition already exists under this key it is returned as is, so the Operand
            ' argument has no effect on that call.
            If _joinparameter.JoinConditions.ContainsKey(joinColumnName) Then
                condition = _joinparameter.JoinConditions(joinColumnName)
            Else
                ' The last argument is Nothing here, whereas the tear-off properties pass
                ' "CapRhPlanServEst" in that position.
                condition  = New JoinCondition(joinColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing) 
                _joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        ''' <summary>
        ''' The condition is cached per JoinClause, and the TearOff lookup also avoids
        ''' duplicates.
        ''' </summary>
        Public ReadOnly Property NumRhServ_RhServEst() As JoinCondition
            Get
                If _NumRhServ_RhServEst_J Is Nothing Then
                    _NumRhServ_RhServEst_J = TearOff.NumRhServ_RhServEst
                End If
                Return _NumRhServ_RhServEst_J
            End Get
        End Property

        Public ReadOnly Property Empresa_RhServEst() As JoinCondition
            Get
                If _Empresa_RhServEst_J Is Nothing Then
                    _Empresa_RhServEst_J = TearOff.Empresa_RhServEst
                End If
                Return _Empresa_RhServEst_J
            End Get
        End Property

        Public ReadOnly Property Obra_RhServEst() As JoinCondition
            Get
                If _Obra_RhServEst_J Is Nothing Then
                    _Obra_RhServEst_J = TearOff.Obra_RhServEst
                End If
                Return _Obra_RhServEst_J
            End Get
        End Property

        Public ReadOnly Property Item_RhServEst() As JoinCondition
            Get
                If _Item_RhServEst_J Is Nothing Then
                    _Item_RhServEst_J = TearOff.Item_RhServEst
                End If
                Return _Item_RhServEst_J
            End Get
        End Property

        Public ReadOnly Property MesPl_RhServEst() As JoinCondition
            Get
                If _MesPl_RhServEst_J Is Nothing Then
                    _MesPl_RhServEst_J = TearOff.MesPl_RhServEst
                End If
                Return _MesPl_RhServEst_J
            End Get
        End Property

        Public ReadOnly Property Serv_RhServEst() As JoinCondition
            Get
                If _Serv_RhServEst_J Is Nothing Then
                    _Serv_RhServEst_J = TearOff.Serv_RhServEst
                End If
                Return _Serv_RhServEst_J
            End Get
        End Property

        Public ReadOnly Property Prod_RhServEst() As JoinCondition
            Get
                If _Prod_RhServEst_J Is Nothing Then
                    _Prod_RhServEst_J = TearOff.Prod_RhServEst
                End If
                Return _Prod_RhServEst_J
            End Get
        End Property

        Public ReadOnly Property Contrato_RhServEst() As JoinCondition
            Get
                If _Contrato_RhServEst_J Is Nothing Then
                    _Contrato_RhServEst_J = TearOff.Contrato_RhServEst
                End If
                Return _Contrato_RhServEst_J
            End Get
        End Property

        Public ReadOnly Property Sequencia_RhServEst() As JoinCondition
            Get
                If _Sequencia_RhServEst_J Is Nothing Then
                    _Sequencia_RhServEst_J = TearOff.Sequencia_RhServEst
                End If
                Return _Sequencia_RhServEst_J
            End Get
        End Property

        Public ReadOnly Property Qtde_RhServEst() As JoinCondition
            Get
                If _Qtde_RhServEst_J Is Nothing Then
                    _Qtde_RhServEst_J = TearOff.Qtde_RhServEst
                End If
                Return _Qtde_RhServEst_J
            End Get
        End Property

            ''' <summary>
            ''' An existing condition is looked up by bare column name before one is created, so
            ''' repeated reads, even through different JoinClause objects for the same alias,
            ''' never add a second condition for the same column.
            ''' </summary>
            <System.Runtime.InteropServices.ComVisible(False)> _
            Public Class TearOffJoinParameter

            ''' <summary>
            ''' Holds the JoinParameter itself, so every lookup and addition below works on the
            ''' alias's shared condition list.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumRhServ_RhServEst() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup uses the bare ColumnNames text. That is the same key
                    ' AddJoinCondition tests when FromJoinClause is Nothing, so both routes check
                    ' the same entry.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumRhServ_RhServEst) Then
                        where = _clause.JoinConditions(ColumnNames.NumRhServ_RhServEst)
                    Else
                        where = New JoinCondition(ColumnNames.NumRhServ_RhServEst, Parameters.NumRhServ_RhServEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServEst")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_RhServEst() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_RhServEst) Then
                        where = _clause.JoinConditions(ColumnNames.Empresa_RhServEst)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_RhServEst, Parameters.Empresa_RhServEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServEst")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_RhServEst() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_RhServEst) Then
                        where = _clause.JoinConditions(ColumnNames.Obra_RhServEst)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_RhServEst, Parameters.Obra_RhServEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServEst")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_RhServEst() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Item_RhServEst) Then
                        where = _clause.JoinConditions(ColumnNames.Item_RhServEst)
                    Else
                        where = New JoinCondition(ColumnNames.Item_RhServEst, Parameters.Item_RhServEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServEst")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property MesPl_RhServEst() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.MesPl_RhServEst) Then
                        where = _clause.JoinConditions(ColumnNames.MesPl_RhServEst)
                    Else
                        where = New JoinCondition(ColumnNames.MesPl_RhServEst, Parameters.MesPl_RhServEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServEst")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_RhServEst() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Serv_RhServEst) Then
                        where = _clause.JoinConditions(ColumnNames.Serv_RhServEst)
                    Else
                        where = New JoinCondition(ColumnNames.Serv_RhServEst, Parameters.Serv_RhServEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServEst")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_RhServEst() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_RhServEst) Then
                        where = _clause.JoinConditions(ColumnNames.Prod_RhServEst)
                    Else
                        where = New JoinCondition(ColumnNames.Prod_RhServEst, Parameters.Prod_RhServEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServEst")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_RhServEst() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_RhServEst) Then
                        where = _clause.JoinConditions(ColumnNames.Contrato_RhServEst)
                    Else
                        where = New JoinCondition(ColumnNames.Contrato_RhServEst, Parameters.Contrato_RhServEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServEst")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Sequencia_RhServEst() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Sequencia_RhServEst) Then
                        where = _clause.JoinConditions(ColumnNames.Sequencia_RhServEst)
                    Else
                        where = New JoinCondition(ColumnNames.Sequencia_RhServEst, Parameters.Sequencia_RhServEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServEst")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_RhServEst() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_RhServEst) Then
                        where = _clause.JoinConditions(ColumnNames.Qtde_RhServEst)
                    Else
                        where = New JoinCondition(ColumnNames.Qtde_RhServEst, Parameters.Qtde_RhServEst, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhPlanServEst")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class

        ''' <summary>
        ''' Cached per JoinClause. Because JoinsProxy builds a new JoinClause on every read, these
        ''' start as Nothing each time, and ClearJoinConditions also resets them.
        ''' </summary>
        Private _NumRhServ_RhServEst_J As JoinCondition = Nothing
        Private _Empresa_RhServEst_J As JoinCondition = Nothing
        Private _Obra_RhServEst_J As JoinCondition = Nothing
        Private _Item_RhServEst_J As JoinCondition = Nothing
        Private _MesPl_RhServEst_J As JoinCondition = Nothing
        Private _Serv_RhServEst_J As JoinCondition = Nothing
        Private _Prod_RhServEst_J As JoinCondition = Nothing
        Private _Contrato_RhServEst_J As JoinCondition = Nothing
        Private _Sequencia_RhServEst_J As JoinCondition = Nothing
        Private _Qtde_RhServEst_J As JoinCondition = Nothing

        Private _joinparameter as JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' Holds one JoinParameter per joined alias through its base list. Joins creates a single proxy
    ''' per entity and registers it with the query once.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Sub New()
        End Sub

        ''' <summary>
        ''' A new JoinClause is built on every read, so its cached condition fields do not carry
        ''' over between reads; the conditions themselves persist in the JoinParameter. An alias
        ''' not in the list returns Nothing.
        ''' </summary>
        Default Public ReadOnly Property JoinedAlias(ByVal JoinedAliasName As String) As JoinClause
            Get
                ' Contains is tested first, so an unknown alias returns Nothing instead of
                ' reaching Item.
                If MyBase.Contains(JoinedAliasName) Then
                    ' The stored item is cast to JoinParameter, so an entry of any other type
                    ' would make this conversion throw.
                    Return New JoinClause(CType(MyBase.Item(JoinedAliasName), JoinParameter))
                End If
                Return Nothing
            End Get
        End Property
    End Class
#End Region

End Class
