' Maps the PropostaVendaSeguro table onto an ADO-recordset entity built on SqlClientEntity. The
' table is keyed by NumProp_pvseg together with Tipo_pvseg. Loads go through LoadFromSql with SQL
' text and a ListDictionary of parameter values. The base class calls back GetInsertCommand,
' GetUpdateCommand, GetDeleteCommand and GetPrimaryKeyFields to build persistence commands. Typed
' properties read and write the current row, and the s_ properties convert to and from text, with
' an empty string meaning NULL. The info-object methods validate a PropostaVendaSeguroInfo and
' copy it to or from the current row, while Where, Aggregate and Joins lazily build helpers that
' register parameters on the entity's shared Query.
Imports System.Data.Common
Imports System.Text
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' This class cannot be instantiated directly; a derived class supplies the concrete entity. Most
''' typed members are Overridable so that subclass can adjust them.
''' </summary>
Public MustInherit Class _PropostaVendaSeguro
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource names the table used in the SELECT, INSERT and DELETE text built here and passed
    ''' with each Where parameter. It must be set before any load or clause is used.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "PropostaVendaSeguro"
    End Sub

    ''' <summary>
    ''' Appends a blank row with no validation. The overload taking an info object validates first
    ''' and may reuse an already loaded row instead.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes no parameters and no filter, so the whole table is read into the recordset. The text
    ''' is sent as adCmdText, a plain SQL command.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the rows whose two key columns match the arguments. Tipo_pvseg is a Byte to fit the
    ''' TinyInt parameter, so only 0 through 255 can be requested.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumProp_pvseg As Integer, ByVal Tipo_pvseg As Byte) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        ' Each key value is stored against its ADO parameter object, and LoadFromSql receives this
        ' dictionary with the SQL. For example, NumProp_pvseg 1050 and Tipo_pvseg 2 become the
        ' values paired with @NumProp_pvseg and @Tipo_pvseg.
        parameters.Add(_PropostaVendaSeguro.Parameters.NumProp_pvseg, NumProp_pvseg)
        parameters.Add(_PropostaVendaSeguro.Parameters.Tipo_pvseg, Tipo_pvseg)

        ' The text from CriaDeclaracaoParametros comes first, ahead of the SELECT.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' wherePrimaryKey is still empty here, so this line ends with "WHERE ". The key predicate
        ' is fetched on the next statement and appended at the return, and that order must be kept
        ' for the text to be complete.
        strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' Gives the declaration text, then SELECT * FROM [PropostaVendaSeguro] WHERE, then the
        ' predicate from GetWherePrimaryKey, all in one command.
        Return MyBase.LoadFromSql(strSQL + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' In VB, Static locals in an instance method are kept per object. Each entity therefore builds
    ''' one PropostaVendaSeguroColumnNames on its first call and returns that same object
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As PropostaVendaSeguroColumnNames
        Static objColumnNames As PropostaVendaSeguroColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New PropostaVendaSeguroColumnNames()
        End If
        Return objColumnNames
    End Function

    ''' <summary>
    ''' Factory properties for the ADO parameter of each column; every read calls
    ''' CriaADODBAParameter again rather than returning a stored field. Names carry the @ prefix,
    ''' which GetInsertCommand and AddJoinCondition strip to recover the column name.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' Key parameter bound as Int, matching the Integer NumProp_pvseg argument of
        ''' LoadByPrimaryKey and Delete.
        ''' </summary>
        Public Shared ReadOnly Property NumProp_pvseg() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProp_pvseg", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_pvseg() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_pvseg", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' PorTaxa_pvseg is bound as a SQL bit, matching the Boolean property.
        ''' </summary>
        Public Shared ReadOnly Property PorTaxa_pvseg() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorTaxa_pvseg", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_pvseg() As UAUADODB.Parameter
            Get
                ' Valor_pvseg uses the ADO DataTypeEnum overload with two extra numeric arguments
                ' instead of a SqlDbType, and it backs the Double property.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_pvseg", DataTypeEnum.adDouble, 27, 15)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_pvseg() As UAUADODB.Parameter
            Get
                ' UsrCad_pvseg is declared as a VarChar with size 8.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pvseg", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_pvseg() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pvseg", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_pvseg() As UAUADODB.Parameter
            Get
                ' Cap_pvseg is declared as a VarChar with size 30.
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_pvseg", SqlDbType.VarChar, 30)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column-name constants shared by the where, aggregate and join helpers below. Each must equal
    ''' its parameter's name without the @.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const NumProp_pvseg As String = "NumProp_pvseg"
        Public Const Tipo_pvseg As String = "Tipo_pvseg"
        Public Const PorTaxa_pvseg As String = "PorTaxa_pvseg"
        Public Const Valor_pvseg As String = "Valor_pvseg"
        Public Const UsrCad_pvseg As String = "UsrCad_pvseg"
        Public Const DataCad_pvseg As String = "DataCad_pvseg"
        Public Const Cap_pvseg As String = "Cap_pvseg"

    End Class

    ''' <summary>
    ''' Exposes the same names as instance properties on a ComClass, because the constants in
    ''' ColumnNames are hidden from COM. ColumnNamesCOM hands out one instance per entity.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class PropostaVendaSeguroColumnNames

        Public ReadOnly Property NumProp_pvseg() As String
            Get
                Return ColumnNames.NumProp_pvseg
            End Get
        End Property
        Public ReadOnly Property Tipo_pvseg() As String
            Get
                Return ColumnNames.Tipo_pvseg
            End Get
        End Property
        Public ReadOnly Property PorTaxa_pvseg() As String
            Get
                Return ColumnNames.PorTaxa_pvseg
            End Get
        End Property
        Public ReadOnly Property Valor_pvseg() As String
            Get
                Return ColumnNames.Valor_pvseg
            End Get
        End Property
        Public ReadOnly Property UsrCad_pvseg() As String
            Get
                Return ColumnNames.UsrCad_pvseg
            End Get
        End Property
        Public ReadOnly Property DataCad_pvseg() As String
            Get
                Return ColumnNames.DataCad_pvseg
            End Get
        End Property
        Public ReadOnly Property Cap_pvseg() As String
            Get
                Return ColumnNames.Cap_pvseg
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds one Field slot per column; each typed property passes its slot together with the
    ''' column name to GetField.
    ''' </summary>
    Private fields As New MyFields()

    Private Class MyFields

        Public Property NumProp_pvseg() As Field
        Public Property Tipo_pvseg() As Field
        Public Property PorTaxa_pvseg() As Field
        Public Property Valor_pvseg() As Field
        Public Property UsrCad_pvseg() As Field
        Public Property DataCad_pvseg() As Field
        Public Property Cap_pvseg() As Field

    End Class

    ''' <summary>
    ''' The typed accessors read and write the current row's column through the base Get and Set
    ''' helpers. To store or detect NULL, use the matching s_ property or IsColumnNull.
    ''' </summary>
    Public Overridable Property NumProp_pvseg() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProp_pvseg, "NumProp_pvseg"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumProp_pvseg, "NumProp_pvseg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter, which limits values to 0 through 255.
    ''' </summary>
    Public Overridable Property Tipo_pvseg() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_pvseg, "Tipo_pvseg"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_pvseg, "Tipo_pvseg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Only True and False fit this Boolean; NULL is reachable only through s_PorTaxa_pvseg or
    ''' SetColumnNull.
    ''' </summary>
    Public Overridable Property PorTaxa_pvseg() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.PorTaxa_pvseg, "PorTaxa_pvseg"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.PorTaxa_pvseg, "PorTaxa_pvseg"), Value)
        End Set
    End Property

    Public Overridable Property Valor_pvseg() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_pvseg, "Valor_pvseg"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_pvseg, "Valor_pvseg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This value must not be Nothing in an info object passed to AddNew, Insert or Alter, or
    ''' ValidaDadosNotNull throws.
    ''' </summary>
    Public Overridable Property UsrCad_pvseg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_pvseg, "UsrCad_pvseg"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_pvseg, "UsrCad_pvseg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataCad_pvseg is one of the columns checked by ValidaDadosNotNull before the info-based
    ''' AddNew, Insert and Alter.
    ''' </summary>
    Public Overridable Property DataCad_pvseg() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_pvseg, "DataCad_pvseg"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_pvseg, "DataCad_pvseg"), Value)
        End Set
    End Property

    Public Overridable Property Cap_pvseg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Cap_pvseg, "Cap_pvseg"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Cap_pvseg, "Cap_pvseg"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String form of NumProp_pvseg. A NULL column reads as an empty string, and assigning an empty
    ''' string writes NULL instead of parsing. Any other text is converted by SetIntegerAsString and
    ''' stored through the typed property.
    ''' </summary>
    Public Overridable Property s_NumProp_pvseg() As String
        Get
            If Me.IsColumnNull("NumProp_pvseg") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProp_pvseg, "NumProp_pvseg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumProp_pvseg")
            Else
                ' This goes through the typed setter, so a subclass override of NumProp_pvseg also
                ' applies to string assignments.
                Me.NumProp_pvseg = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rules as s_NumProp_pvseg, with SetByteAsString converting the text before it reaches
    ''' the Byte setter.
    ''' </summary>
    Public Overridable Property s_Tipo_pvseg() As String
        Get
            If Me.IsColumnNull("Tipo_pvseg") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_pvseg, "Tipo_pvseg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Tipo_pvseg")
            Else
                Me.Tipo_pvseg = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text for the bit column goes through GetBooleanAsString and SetBooleanAsString; an empty
    ''' string still means NULL.
    ''' </summary>
    Public Overridable Property s_PorTaxa_pvseg() As String
        Get
            If Me.IsColumnNull("PorTaxa_pvseg") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.PorTaxa_pvseg, "PorTaxa_pvseg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorTaxa_pvseg")
            Else
                Me.PorTaxa_pvseg = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string maps to NULL; any other text is parsed by SetDoubleAsString before reaching
    ''' the Double setter.
    ''' </summary>
    Public Overridable Property s_Valor_pvseg() As String
        Get
            If Me.IsColumnNull("Valor_pvseg") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_pvseg, "Valor_pvseg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Valor_pvseg")
            Else
                Me.Valor_pvseg = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns an empty string is never stored: assigning "" sets UsrCad_pvseg to NULL,
    ''' and reading NULL gives "" back. Through this property the two cannot be told apart.
    ''' </summary>
    Public Overridable Property s_UsrCad_pvseg() As String
        Get
            If Me.IsColumnNull("UsrCad_pvseg") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_pvseg, "UsrCad_pvseg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrCad_pvseg")
            Else
                Me.UsrCad_pvseg = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is parsed by SetDateTimeAsString; an empty string means NULL.
    ''' </summary>
    Public Overridable Property s_DataCad_pvseg() As String
        Get
            If Me.IsColumnNull("DataCad_pvseg") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_pvseg, "DataCad_pvseg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataCad_pvseg")
            Else
                Me.DataCad_pvseg = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-NULL rule as s_UsrCad_pvseg. GetInfoData and the info overload of AddNew
    ''' check IsColumnNull to carry a NULL Cap_pvseg across.
    ''' </summary>
    Public Overridable Property s_Cap_pvseg() As String
        Get
            If Me.IsColumnNull("Cap_pvseg") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Cap_pvseg, "Cap_pvseg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Cap_pvseg")
            Else
                Me.Cap_pvseg = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on the first read of Where and kept for the life of the entity, so the column caches
    ''' inside it persist until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lazy pattern as _whereClause, created by the first read of Aggregate.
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
    ''' Builds the INSERT text from the parameter list itself, so the column list, the placeholders
    ''' and the parameter order agree. With the seven parameters from CreateParameters the text is
    ''' INSERT INTO [PropostaVendaSeguro] ([NumProp_pvseg],[Tipo_pvseg],...,[Cap_pvseg]) VALUES
    ''' (?,?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim strCampos As StringBuilder = New StringBuilder()
        Dim strParameters As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Parameters must be appended before the loop, which reads their names to build the column
        ' list.
        CreateParameters(cmd)

        For Each parameter As Parameter In cmd.Parameters
            ' Strips @ from the parameter name to get the column, so @Valor_pvseg gives
            ' "[Valor_pvseg],". Each column also gets one positional ? placeholder, which ADO
            ' binds in append order.
            strCampos.Append("[" + parameter.Name.Replace("@", "") + "],")
            strParameters.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists. This relies on
        ' CreateParameters having appended at least one parameter, since an empty builder would
        ' give a length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strCampos.ToString(0, strCampos.Length - 1), strParameters.ToString(0, strParameters.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all seven parameters and lets GetSQLUpdate build the statement text from that
    ''' collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command

        cmd = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, so the delete command identifies the row by its
    ''' primary key alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_PropostaVendaSeguro.Parameters.NumProp_pvseg)
        cmd.Parameters.Append(_PropostaVendaSeguro.Parameters.Tipo_pvseg)

        ' The declaration text is assigned first and the DELETE appended after it, the same layout
        ' as the SELECT in LoadByPrimaryKey.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Fixes the parameter order for INSERT and UPDATE: the two key columns first, then the other
    ''' five. GetInsertCommand derives its column list from this order, so reordering here changes
    ''' the columns and placeholders together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_PropostaVendaSeguro.Parameters.NumProp_pvseg)
        cmd.Parameters.Append(_PropostaVendaSeguro.Parameters.Tipo_pvseg)
        cmd.Parameters.Append(_PropostaVendaSeguro.Parameters.PorTaxa_pvseg)
        cmd.Parameters.Append(_PropostaVendaSeguro.Parameters.Valor_pvseg)
        cmd.Parameters.Append(_PropostaVendaSeguro.Parameters.UsrCad_pvseg)
        cmd.Parameters.Append(_PropostaVendaSeguro.Parameters.DataCad_pvseg)
        cmd.Parameters.Append(_PropostaVendaSeguro.Parameters.Cap_pvseg)

    End Sub

    ''' <summary>
    ''' The two key columns, in the same order as the key parameters appended by LoadByPrimaryKey
    ''' and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Dim strCamposChave As String() = {"NumProp_pvseg", "Tipo_pvseg"}

        Return strCamposChave

    End Function

    ''' <summary>
    ''' Positions the cursor by walking from the first row. Index 0 or negative stops at the
    ''' first row. Index 3 rewinds and moves three times, landing on the fourth row. An Index at
    ''' or beyond RowCount, such as 9 with 5 rows, moves 4 times and ends on the last row.
    ''' Each call costs Index moves, so visiting every row this way grows quadratically.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' With an empty recordset, any Index of zero or more lands here. RowCount is 0, so the
        ' loop runs from 0 to -2, never moves, and leaves the cursor at the rewound position.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For i = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is made once per entity and registered with Query.SetJoins only on that first
    ''' read. Later reads return the same object, so joins added through it stay attached to this
    ''' entity's query.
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
    ''' Validation entry point used before AddNew, Insert and Alter; it runs only the
    ''' required-column check. The bare Throw rethrows with the original stack trace.
    ''' </summary>
    Private Overloads Sub ValidaDados(objPropostaVendaSeguroInfo As PropostaVendaSeguroInfo)
        Try

            ValidaDadosNotNull(objPropostaVendaSeguroInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Private Overloads Sub ValidaDELETE(NumProp_pvseg As Global.System.Int32, Tipo_pvseg As Global.System.Byte)

    End Sub
    ''' <summary>
    ''' Collects every missing required column before throwing, so one ExceptionValoresInvalidos
    ''' reports them all. With both missing, the second argument is "UsrCad_pvseg,DataCad_pvseg,",
    ''' trailing comma included.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objPropostaVendaSeguroInfo As PropostaVendaSeguroInfo)
        Dim camposNotNull As String = ""

        Try
            ' Only Nothing counts as missing here; an empty string passes.
            If objPropostaVendaSeguroInfo.UsrCad_pvseg Is Nothing Then camposNotNull &= "UsrCad_pvseg,"
            If (objPropostaVendaSeguroInfo.DataCad_pvseg = "#12:00:00 AM#") Then camposNotNull &= "DataCad_pvseg,"


            If camposNotNull <> "" Then
                Throw New ExceptionValoresInvalidos("", camposNotNull)
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies an info object into the recordset as an insert-or-update. With rows loaded, it first
    ''' searches by primary key: if the search ends at EOF a new row is appended, otherwise the
    ''' found row is overwritten. With no rows loaded, it appends directly.
    ''' </summary>
    Public Overloads Sub AddNew(objPropostaVendaSeguroInfo As PropostaVendaSeguroInfo)
        Try
            Me.ValidaDados(objPropostaVendaSeguroInfo)

            ' FindByPrimaryKey is skipped on an empty recordset, where there is nothing to search.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objPropostaVendaSeguroInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key columns are assigned even when an existing row was found, so that row keeps
            ' the same key values.
            Me.NumProp_pvseg = objPropostaVendaSeguroInfo.NumProp_pvseg

            Me.Tipo_pvseg = objPropostaVendaSeguroInfo.Tipo_pvseg

            Me.PorTaxa_pvseg = objPropostaVendaSeguroInfo.PorTaxa_pvseg

            Me.Valor_pvseg = objPropostaVendaSeguroInfo.Valor_pvseg

            Me.UsrCad_pvseg = objPropostaVendaSeguroInfo.UsrCad_pvseg

            Me.DataCad_pvseg = objPropostaVendaSeguroInfo.DataCad_pvseg

            ' Cap_pvseg is the only column whose NULL is carried over from the info object; the
            ' others are copied as plain values.
            If objPropostaVendaSeguroInfo.IsColumnNull(objPropostaVendaSeguroInfo.ColumnNames.Cap_pvseg) Then
                MyBase.SetColumnNull(objPropostaVendaSeguroInfo.ColumnNames.Cap_pvseg)
            Else
                Me.Cap_pvseg = objPropostaVendaSeguroInfo.Cap_pvseg

            End If


        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the info object to the base Insert; a validation failure throws before
    ''' anything reaches the base class.
    ''' </summary>
    Public Overloads Sub Insert(objPropostaVendaSeguroInfo As PropostaVendaSeguroInfo)
        Try
            Me.ValidaDados(objPropostaVendaSeguroInfo)
            MyBase.Insert(objPropostaVendaSeguroInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validate-then-delegate order as Insert, for the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(objPropostaVendaSeguroInfo As PropostaVendaSeguroInfo)
        Try
            Me.ValidaDados(objPropostaVendaSeguroInfo)
            MyBase.Alter(objPropostaVendaSeguroInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the two key values and routes it through the info
    ''' overload. Both Delete paths therefore end in the same base Delete and the same recordset
    ''' cleanup.
    ''' </summary>
    Public Overloads Sub Delete(NumProp_pvseg As Global.System.Int32, Tipo_pvseg As Global.System.Byte)
        Try
            Me.ValidaDELETE(NumProp_pvseg, Tipo_pvseg)
            Dim objPropostaVendaSeguroInfo As New PropostaVendaSeguroInfo

            objPropostaVendaSeguroInfo.NumProp_pvseg = NumProp_pvseg
            objPropostaVendaSeguroInfo.Tipo_pvseg = Tipo_pvseg
            Me.Delete(objPropostaVendaSeguroInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by key through the base class, then removes the matching row from the loaded
    ''' recordset so those rows no longer show it. The cursor position and filter are saved before
    ''' the search and restored after it, so callers keep their place.
    ''' </summary>
    Public Overloads Sub Delete(objPropostaVendaSeguroInfo As PropostaVendaSeguroInfo)
        Dim objPropostaVendaSeguro As New PropostaVendaSeguro
        Try
            Me.ValidaDELETE(objPropostaVendaSeguroInfo.NumProp_pvseg, objPropostaVendaSeguroInfo.Tipo_pvseg)
            MyBase.Delete(objPropostaVendaSeguroInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh info object carries only the two key columns into the search.
                Dim objPropostaVendaSeguroInfoTemp As New PropostaVendaSeguroInfo

                objPropostaVendaSeguroInfoTemp.NumProp_pvseg = objPropostaVendaSeguroInfo.NumProp_pvseg

                objPropostaVendaSeguroInfoTemp.Tipo_pvseg = objPropostaVendaSeguroInfo.Tipo_pvseg
                MyBase.FindByPrimaryKey(objPropostaVendaSeguroInfoTemp)

                ' EOF after the search is treated as no matching row; in that case nothing else is
                ' touched before the restore.
                If Me.DefaultView.EOF = False Then
                    ' Both calls pass adAffectCurrent, so they apply to the found row only.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If


        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new info on every call. When the recordset has no current row (BOF or EOF
    ''' true), all fields keep their defaults. A NULL Cap_pvseg leaves the info's Cap_pvseg
    ''' unset rather than copying a value.
    ''' </summary>
    Public Overloads Function GetInfoData() As PropostaVendaSeguroInfo

        Dim objPropostaVendaSeguroInfo As New PropostaVendaSeguroInfo

        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

            objPropostaVendaSeguroInfo.NumProp_pvseg = Me.NumProp_pvseg

            objPropostaVendaSeguroInfo.Tipo_pvseg = Me.Tipo_pvseg

            objPropostaVendaSeguroInfo.PorTaxa_pvseg = Me.PorTaxa_pvseg

            objPropostaVendaSeguroInfo.Valor_pvseg = Me.Valor_pvseg

            objPropostaVendaSeguroInfo.UsrCad_pvseg = Me.UsrCad_pvseg

            objPropostaVendaSeguroInfo.DataCad_pvseg = Me.DataCad_pvseg

            If Not Me.IsColumnNull("Cap_pvseg") Then
                objPropostaVendaSeguroInfo.Cap_pvseg = Me.Cap_pvseg
            End If

        End If

        Return objPropostaVendaSeguroInfo

    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. The plain properties cache one WhereParameter
    ''' per column, so repeated reads of Where.NumProp_pvseg register it once and return the same
    ''' object. TearOff registers a new parameter on every read, for when a column needs a second
    ''' condition.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProp_pvseg() As WhereParameter
                Get
                    ' Each read creates and registers another Equal condition under QuerySource,
                    ' so reading this twice adds two conditions on NumProp_pvseg.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProp_pvseg, Parameters.NumProp_pvseg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pvseg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_pvseg, Parameters.Tipo_pvseg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorTaxa_pvseg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorTaxa_pvseg, Parameters.PorTaxa_pvseg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_pvseg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_pvseg, Parameters.Valor_pvseg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pvseg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pvseg, Parameters.UsrCad_pvseg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pvseg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pvseg, Parameters.DataCad_pvseg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_pvseg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_pvseg, Parameters.Cap_pvseg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read creates the condition through TearOff and caches it; later reads return
        ''' the cached one without adding more to the query.
        ''' </summary>
        Public ReadOnly Property NumProp_pvseg() As WhereParameter
            Get
                If _NumProp_pvseg_W Is Nothing Then
                    _NumProp_pvseg_W = TearOff.NumProp_pvseg
                End If
                Return _NumProp_pvseg_W
            End Get
        End Property

        Public ReadOnly Property Tipo_pvseg() As WhereParameter
            Get
                If _Tipo_pvseg_W Is Nothing Then
                    _Tipo_pvseg_W = TearOff.Tipo_pvseg
                End If
                Return _Tipo_pvseg_W
            End Get
        End Property

        Public ReadOnly Property PorTaxa_pvseg() As WhereParameter
            Get
                If _PorTaxa_pvseg_W Is Nothing Then
                    _PorTaxa_pvseg_W = TearOff.PorTaxa_pvseg
                End If
                Return _PorTaxa_pvseg_W
            End Get
        End Property

        Public ReadOnly Property Valor_pvseg() As WhereParameter
            Get
                If _Valor_pvseg_W Is Nothing Then
                    _Valor_pvseg_W = TearOff.Valor_pvseg
                End If
                Return _Valor_pvseg_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pvseg() As WhereParameter
            Get
                If _UsrCad_pvseg_W Is Nothing Then
                    _UsrCad_pvseg_W = TearOff.UsrCad_pvseg
                End If
                Return _UsrCad_pvseg_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pvseg() As WhereParameter
            Get
                If _DataCad_pvseg_W Is Nothing Then
                    _DataCad_pvseg_W = TearOff.DataCad_pvseg
                End If
                Return _DataCad_pvseg_W
            End Get
        End Property

        Public ReadOnly Property Cap_pvseg() As WhereParameter
            Get
                If _Cap_pvseg_W Is Nothing Then
                    _Cap_pvseg_W = TearOff.Cap_pvseg
                End If
                Return _Cap_pvseg_W
            End Get
        End Property

        Private _NumProp_pvseg_W As WhereParameter = Nothing
        Private _Tipo_pvseg_W As WhereParameter = Nothing
        Private _PorTaxa_pvseg_W As WhereParameter = Nothing
        Private _Valor_pvseg_W As WhereParameter = Nothing
        Private _UsrCad_pvseg_W As WhereParameter = Nothing
        Private _DataCad_pvseg_W As WhereParameter = Nothing
        Private _Cap_pvseg_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached conditions and flushes the query's where parameters together. The next
        ''' property read then creates and registers a fresh condition instead of returning one the
        ''' query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumProp_pvseg_W = Nothing
            _Tipo_pvseg_W = Nothing
            _PorTaxa_pvseg_W = Nothing
            _Valor_pvseg_W = Nothing
            _UsrCad_pvseg_W = Nothing
            _DataCad_pvseg_W = Nothing
            _Cap_pvseg_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' TearOff holds only the back-reference to this clause, so it is kept across resets.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter = Nothing
        Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class
#End Region

    ''' <summary>
    ''' Mirrors WhereClause for aggregates: the cached properties add one AggregateParameter per
    ''' column, and TearOff adds another on every read. AggregateClauseReset clears both the caches
    ''' and the query's aggregate list.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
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

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProp_pvseg() As AggregateParameter
                Get
                    ' Built from the column name and parameter only, with no operand; each read
                    ' appends another aggregate to the query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProp_pvseg, Parameters.NumProp_pvseg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pvseg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_pvseg, Parameters.Tipo_pvseg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorTaxa_pvseg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorTaxa_pvseg, Parameters.PorTaxa_pvseg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_pvseg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_pvseg, Parameters.Valor_pvseg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pvseg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pvseg, Parameters.UsrCad_pvseg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pvseg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pvseg, Parameters.DataCad_pvseg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_pvseg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_pvseg, Parameters.Cap_pvseg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property NumProp_pvseg() As AggregateParameter
            Get
                If _NumProp_pvseg_W Is Nothing Then
                    _NumProp_pvseg_W = TearOff.NumProp_pvseg
                End If
                Return _NumProp_pvseg_W
            End Get
        End Property

        Public ReadOnly Property Tipo_pvseg() As AggregateParameter
            Get
                If _Tipo_pvseg_W Is Nothing Then
                    _Tipo_pvseg_W = TearOff.Tipo_pvseg
                End If
                Return _Tipo_pvseg_W
            End Get
        End Property

        Public ReadOnly Property PorTaxa_pvseg() As AggregateParameter
            Get
                If _PorTaxa_pvseg_W Is Nothing Then
                    _PorTaxa_pvseg_W = TearOff.PorTaxa_pvseg
                End If
                Return _PorTaxa_pvseg_W
            End Get
        End Property

        Public ReadOnly Property Valor_pvseg() As AggregateParameter
            Get
                If _Valor_pvseg_W Is Nothing Then
                    _Valor_pvseg_W = TearOff.Valor_pvseg
                End If
                Return _Valor_pvseg_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pvseg() As AggregateParameter
            Get
                If _UsrCad_pvseg_W Is Nothing Then
                    _UsrCad_pvseg_W = TearOff.UsrCad_pvseg
                End If
                Return _UsrCad_pvseg_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pvseg() As AggregateParameter
            Get
                If _DataCad_pvseg_W Is Nothing Then
                    _DataCad_pvseg_W = TearOff.DataCad_pvseg
                End If
                Return _DataCad_pvseg_W
            End Get
        End Property

        Public ReadOnly Property Cap_pvseg() As AggregateParameter
            Get
                If _Cap_pvseg_W Is Nothing Then
                    _Cap_pvseg_W = TearOff.Cap_pvseg
                End If
                Return _Cap_pvseg_W
            End Get
        End Property

        Private _NumProp_pvseg_W As AggregateParameter = Nothing
        Private _Tipo_pvseg_W As AggregateParameter = Nothing
        Private _PorTaxa_pvseg_W As AggregateParameter = Nothing
        Private _Valor_pvseg_W As AggregateParameter = Nothing
        Private _UsrCad_pvseg_W As AggregateParameter = Nothing
        Private _DataCad_pvseg_W As AggregateParameter = Nothing
        Private _Cap_pvseg_W As AggregateParameter = Nothing

        Public Sub AggregateClauseReset()

            _NumProp_pvseg_W = Nothing
            _Tipo_pvseg_W = Nothing
            _PorTaxa_pvseg_W = Nothing
            _Valor_pvseg_W = Nothing
            _UsrCad_pvseg_W = Nothing
            _DataCad_pvseg_W = Nothing
            _Cap_pvseg_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _tearOff As TearOffAggregateParameter = Nothing
        Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class


    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Join conditions live in that JoinParameter's
    ''' JoinConditions dictionary, so they survive even though JoinsProxy hands out a new JoinClause
    ''' on each lookup; only the _J caches belong to a single wrapper.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)

            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' Bound to the JoinParameter rather than to this wrapper, so every TearOff
                    ' over the same parameter works on one dictionary.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result; ClearResultColumn removes all such
        ''' columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub


        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only a derived clause can call it. It empties the dictionary and the _J
        ''' caches together, so no cached property returns a condition the dictionary no longer
        ''' holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumProp_pvseg_J = Nothing
            Me._Tipo_pvseg_J = Nothing
            Me._PorTaxa_pvseg_J = Nothing
            Me._Valor_pvseg_J = Nothing
            Me._UsrCad_pvseg_J = Nothing
            Me._DataCad_pvseg_J = Nothing
            Me._Cap_pvseg_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column, creating it only if its key is new. With no
        ''' FromJoinClause the key is the bare column, such as NumProp_pvseg; with one whose alias
        ''' is p, it is [p].[NumProp_pvseg]. When the key already exists, the stored condition is
        ''' returned and the Operand argument is not applied.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim columnName As String
            Dim jc As JoinCondition

            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' A bare-column key is the same key TearOffJoinParameter uses. So
            ' AddJoinCondition(Nothing, Parameters.NumProp_pvseg) and TearOff.NumProp_pvseg return
            ' the same condition.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                jc = Me._joinparameter.JoinConditions(columnName)
            Else
                jc = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        ''' <summary>
        ''' Looks up or adds one condition per column, keyed by the bare column name. Unlike
        ''' AddJoinCondition, it passes PropostaVendaSeguro as the last constructor argument and
        ''' always uses Equal.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProp_pvseg() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProp_pvseg) Then
                        jc = Me._clause.JoinConditions(ColumnNames.NumProp_pvseg)
                    Else
                        ' A condition missing from the dictionary is created with Equal and added,
                        ' so the next read of this property finds and returns it.
                        jc = New JoinCondition(ColumnNames.NumProp_pvseg, Parameters.NumProp_pvseg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVendaSeguro")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Tipo_pvseg() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_pvseg) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Tipo_pvseg)
                    Else
                        jc = New JoinCondition(ColumnNames.Tipo_pvseg, Parameters.Tipo_pvseg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVendaSeguro")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property PorTaxa_pvseg() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorTaxa_pvseg) Then
                        jc = Me._clause.JoinConditions(ColumnNames.PorTaxa_pvseg)
                    Else
                        jc = New JoinCondition(ColumnNames.PorTaxa_pvseg, Parameters.PorTaxa_pvseg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVendaSeguro")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Valor_pvseg() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_pvseg) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Valor_pvseg)
                    Else
                        jc = New JoinCondition(ColumnNames.Valor_pvseg, Parameters.Valor_pvseg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVendaSeguro")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property UsrCad_pvseg() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_pvseg) Then
                        jc = Me._clause.JoinConditions(ColumnNames.UsrCad_pvseg)
                    Else
                        jc = New JoinCondition(ColumnNames.UsrCad_pvseg, Parameters.UsrCad_pvseg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVendaSeguro")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property DataCad_pvseg() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_pvseg) Then
                        jc = Me._clause.JoinConditions(ColumnNames.DataCad_pvseg)
                    Else
                        jc = New JoinCondition(ColumnNames.DataCad_pvseg, Parameters.DataCad_pvseg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVendaSeguro")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Cap_pvseg() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cap_pvseg) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Cap_pvseg)
                    Else
                        jc = New JoinCondition(ColumnNames.Cap_pvseg, Parameters.Cap_pvseg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaVendaSeguro")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class

        ''' <summary>
        ''' Caches the TearOff result on this wrapper. Because TearOff reuses an existing dictionary
        ''' entry, a new wrapper from Joins(alias) still reaches the same condition.
        ''' </summary>
        Public ReadOnly Property NumProp_pvseg() As JoinCondition
            Get
                If _NumProp_pvseg_J Is Nothing Then
                    _NumProp_pvseg_J = TearOff.NumProp_pvseg
                End If
                Return _NumProp_pvseg_J
            End Get
        End Property
        Public ReadOnly Property Tipo_pvseg() As JoinCondition
            Get
                If _Tipo_pvseg_J Is Nothing Then
                    _Tipo_pvseg_J = TearOff.Tipo_pvseg
                End If
                Return _Tipo_pvseg_J
            End Get
        End Property
        Public ReadOnly Property PorTaxa_pvseg() As JoinCondition
            Get
                If _PorTaxa_pvseg_J Is Nothing Then
                    _PorTaxa_pvseg_J = TearOff.PorTaxa_pvseg
                End If
                Return _PorTaxa_pvseg_J
            End Get
        End Property
        Public ReadOnly Property Valor_pvseg() As JoinCondition
            Get
                If _Valor_pvseg_J Is Nothing Then
                    _Valor_pvseg_J = TearOff.Valor_pvseg
                End If
                Return _Valor_pvseg_J
            End Get
        End Property
        Public ReadOnly Property UsrCad_pvseg() As JoinCondition
            Get
                If _UsrCad_pvseg_J Is Nothing Then
                    _UsrCad_pvseg_J = TearOff.UsrCad_pvseg
                End If
                Return _UsrCad_pvseg_J
            End Get
        End Property
        Public ReadOnly Property DataCad_pvseg() As JoinCondition
            Get
                If _DataCad_pvseg_J Is Nothing Then
                    _DataCad_pvseg_J = TearOff.DataCad_pvseg
                End If
                Return _DataCad_pvseg_J
            End Get
        End Property
        Public ReadOnly Property Cap_pvseg() As JoinCondition
            Get
                If _Cap_pvseg_J Is Nothing Then
                    _Cap_pvseg_J = TearOff.Cap_pvseg
                End If
                Return _Cap_pvseg_J
            End Get
        End Property

        Private _NumProp_pvseg_J As JoinCondition = Nothing
        Private _Tipo_pvseg_J As JoinCondition = Nothing
        Private _PorTaxa_pvseg_J As JoinCondition = Nothing
        Private _Valor_pvseg_J As JoinCondition = Nothing
        Private _UsrCad_pvseg_J As JoinCondition = Nothing
        Private _DataCad_pvseg_J As JoinCondition = Nothing
        Private _Cap_pvseg_J As JoinCondition = Nothing


        Private _tearOff As TearOffJoinParameter = Nothing
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
    End Class

    ''' <summary>
    ''' List of join parameters keyed by joined alias, with an indexer that wraps each entry in a
    ''' JoinClause.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias instead of throwing, and a new JoinClause wrapper
        ''' on every call for a known one. The caches on one wrapper are therefore not shared with
        ''' the next lookup.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

End Class
