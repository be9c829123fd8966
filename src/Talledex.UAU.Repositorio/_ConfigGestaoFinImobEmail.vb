' Maps the ConfigGestaoFinImobEmail table onto an ADO-based entity whose single key is the
' identity column Num_cgfie. Typed and string properties read and write the current row through
' the base class. The info-based AddNew, Insert, Alter and Delete methods validate a
' ConfigGestaoFinImobEmailInfo and pass it to the base class, while the Get*Command overrides
' supply the positional-parameter SQL for insert, update and delete, so the four columns must be
' appended in one fixed order for the ? markers to bind. Where, Aggregate and Joins lazily create
' builders that register parameters on the shared Query object, so conditions accumulate until the
' matching reset or flush.
Imports System
Imports Talledex.UAU.DAL
Imports System.Collections
Imports System.Collections.Specialized
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Reflection
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' MustInherit, so instances exist only through a derived class; all SQL text built here names the
''' table through QuerySource.
''' </summary>
Public MustInherit Class _ConfigGestaoFinImobEmail
    Inherits SqlClientEntity

#Region " Constructors "

    Public Sub New()
        ' QuerySource is set once here and then used by LoadAll, LoadByPrimaryKey, the three
        ' command builders and every where tear-off, so changing it retargets all of them
        ' together.
        Me.QuerySource = "ConfigGestaoFinImobEmail"
    End Sub
#End Region

#Region " AddNew "

    ''' <summary>
    ''' Only defers to the base class; the validated overload taking an info object further down is
    ''' a separate method and is not reached from here.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

#End Region

#Region " LoadAll Methods "
    ''' <summary>
    ''' Loads every row with no parameter list (parms stays Nothing), giving the text "SELECT * FROM
    ''' ConfigGestaoFinImobEmail" with the table name written unbracketed.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region " LoadByPrimaryKey "

    ''' <summary>
    ''' Loads at most the row whose Num_cgfie equals the argument; the boolean is whatever
    ''' LoadFromSql returns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_cgfie As Int64) As Boolean

        Dim parms As New ListDictionary
        Dim strWhere As String = ""

        ' The key of this dictionary entry is a freshly built Parameter object and the value is
        ' the key number; the same dictionary feeds both the declaration text and LoadFromSql.
        parms.Add(_ConfigGestaoFinImobEmail.Parameters.Num_cgfie, Num_cgfie)

        Dim strParameterDeclaration As String
        ' The text built from the parameter dictionary is placed in front of the SELECT, so the
        ' statement sent is that prefix followed by the query.
        strParameterDeclaration = UAUADODBUtil.CriaDeclaracaoParametros(CType(parms, System.Collections.IDictionary))

        ' strWhere is still empty here, so strSQL ends in "WHERE " at this point; the condition
        ' only enters through the concatenation two steps below, which must stay after the
        ' GetWherePrimaryKey call.
        Dim strSQL As String = strParameterDeclaration + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere

        strWhere = MyBase.GetWherePrimaryKey()

        strSQL = strSQL & strWhere

        Return MyBase.LoadFromSql(strSQL, parms, CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' Created on first request and then reused for the life of this entity.
    ''' </summary>
    Private _columnNamesCOM As ConfigGestaoFinImobEmailColumnNames
    ''' <summary>
    ''' Exposes the column names as instance properties of a ComClass type, the form a COM client
    ''' can read, unlike the Const members of ColumnNames.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigGestaoFinImobEmailColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New ConfigGestaoFinImobEmailColumnNames
        End If
        Return _columnNamesCOM
    End Function

#End Region

#Region " Data Properties "
    ''' <summary>
    ''' Each typed property goes through GetField with the matching MyFields slot and the column
    ''' name, then reads or writes with the accessor for its SQL type: Long for BigInt, Short for
    ''' SmallInt, String for VarChar and Byte for TinyInt.
    ''' </summary>
    Public Overridable Property Num_cgfie() As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.Num_cgfie, ColumnNames.Num_cgfie))
        End Get
        Set(ByVal Value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.Num_cgfie, ColumnNames.Num_cgfie), Value)
        End Set
    End Property

    Public Overridable Property Empresa_cgfie() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cgfie, ColumnNames.Empresa_cgfie))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_cgfie, ColumnNames.Empresa_cgfie), Value)
        End Set
    End Property

    Public Overridable Property Obra_cgfie() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_cgfie, ColumnNames.Obra_cgfie))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_cgfie, ColumnNames.Obra_cgfie), Value)
        End Set
    End Property

    Public Overridable Property TipoRelatorio_cgfie() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoRelatorio_cgfie, ColumnNames.TipoRelatorio_cgfie))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoRelatorio_cgfie, ColumnNames.TipoRelatorio_cgfie), Value)
        End Set
    End Property


    ''' <summary>
    ''' String form of the key: a null column reads as String.Empty, and assigning String.Empty
    ''' stores null instead of zero; any other text is converted by SetLongAsString and written
    ''' through the typed setter.
    ''' </summary>
    Public Overridable Property s_Num_cgfie() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_cgfie) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_cgfie, ColumnNames.Num_cgfie))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_cgfie)
            Else
                Me.Num_cgfie = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as s_Num_cgfie; for example "12" becomes the Int16 12 via
    ''' SetShortAsString, while "" makes the column null.
    ''' </summary>
    Public Overridable Property s_Empresa_cgfie() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_cgfie) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cgfie, ColumnNames.Empresa_cgfie))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_cgfie)
            Else
                Me.Empresa_cgfie = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because "" is turned into a null column, an empty Obra_cgfie can't be stored through this
    ''' property, and a null column reads back as "" here.
    ''' </summary>
    Public Overridable Property s_Obra_cgfie() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_cgfie) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_cgfie, ColumnNames.Obra_cgfie))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_cgfie)
            Else
                Me.Obra_cgfie = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null maps to and from "" as in the other string properties; non-empty text is converted by
    ''' SetByteAsString before the Byte setter runs.
    ''' </summary>
    Public Overridable Property s_TipoRelatorio_cgfie() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoRelatorio_cgfie) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoRelatorio_cgfie, ColumnNames.TipoRelatorio_cgfie))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoRelatorio_cgfie)
            Else
                Me.TipoRelatorio_cgfie = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region " Where Clause "
    ''' <summary>
    ''' Created on the first Where access and kept, so every condition added through it lands on the
    ''' same entity query.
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
#End Region

#Region " Aggregate Clause "
    ''' <summary>
    ''' Created on the first Aggregate access and kept for the entity's lifetime, like the where
    ''' clause.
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
#End Region

#Region " Fields Collection "
    ''' <summary>
    ''' One Field slot per column, handed to GetField together with the column name by the typed
    ''' properties.
    ''' </summary>
    Dim fields As New MyFields
    Private Class MyFields
        Public Property Num_cgfie() As Field
            Get
                Return _Num_cgfie
            End Get
            Set(value As Field)
                _Num_cgfie = value
            End Set
        End Property
        Private _Num_cgfie As Field

        Public Property Empresa_cgfie() As Field
            Get
                Return _Empresa_cgfie
            End Get
            Set(value As Field)
                _Empresa_cgfie = value
            End Set
        End Property
        Private _Empresa_cgfie As Field

        Public Property Obra_cgfie() As Field
            Get
                Return _Obra_cgfie
            End Get
            Set(value As Field)
                _Obra_cgfie = value
            End Set
        End Property
        Private _Obra_cgfie As Field

        Public Property TipoRelatorio_cgfie() As Field
            Get
                Return _TipoRelatorio_cgfie
            End Get
            Set(value As Field)
                _TipoRelatorio_cgfie = value
            End Set
        End Property
        Private _TipoRelatorio_cgfie As Field

    End Class
#End Region

#Region " Methods "
    ''' <summary>
    ''' Builds the insert with positional ? markers, so each marker binds to the parameter at the
    ''' same position in cmd.Parameters as appended by CreateParameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim FieldNames As New Text.StringBuilder
        Dim Values As New Text.StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        Dim param As Parameter
        Dim Dbparam As ParameterClass


        ' Skips the identity key, so with the current parameters FieldNames becomes
        ' "[Empresa_cgfie],[Obra_cgfie],[TipoRelatorio_cgfie]," and Values "?,?,?," before the
        ' trailing commas are trimmed.
        For Each param In cmd.Parameters

            If param.Name <> Parameters.Num_cgfie.Name Then
                FieldNames.Append("[")
                FieldNames.Append(param.Name.Replace("@", ""))
                FieldNames.Append("],")
                Values.Append("?,")
            End If

        Next
        Dbparam = New ParameterClass
        ' Num_cgfie is switched to output so the identity value produced by the insert can flow
        ' back through this parameter.
        cmd.Parameters.Item(Parameters.Num_cgfie.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' Gives "INSERT INTO [ConfigGestaoFinImobEmail]
        ' ([Empresa_cgfie],[Obra_cgfie],[TipoRelatorio_cgfie]) VALUES (?,?,?)  SELECT ? =
        ' SCOPE_IDENTITY()"; the final ? binds to the fourth parameter, Num_cgfie, which is why it
        ' is appended last. SCOPE_IDENTITY returns the identity generated in the same scope on SQL
        ' Server.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New [Object]() {Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), Values.ToString(0, Values.Length - 1), _
            "?"})

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same four parameters in the same order as the insert; the statement text itself
    ''' comes from GetSQLUpdate on the base class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended, so the statement is the declaration prefix followed by
    ''' "DELETE FROM [ConfigGestaoFinImobEmail] WHERE " and the primary key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim whereBuilder As New Text.StringBuilder
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_cgfie)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM " & "[" + Me.QuerySource + "]" & " WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' The order Empresa, Obra, TipoRelatorio, Num is relied on by the insert text: the three value
    ''' markers come first and the output marker last. Each Parameters property returns a new
    ''' Parameter, so every command gets its own instances.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_cgfie)

        cmd.Parameters.Append(Parameters.Obra_cgfie)

        cmd.Parameters.Append(Parameters.TipoRelatorio_cgfie)

        cmd.Parameters.Append(Parameters.Num_cgfie)

    End Sub

    ''' <summary>
    ''' The key is the single column Num_cgfie, also returned as the identity field, which is why
    ''' the insert leaves it out of its column list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As System.String()
        Return New String() {"Num_cgfie"}
    End Function

    Protected Overrides Function GetIdentityField() As System.String
        Return "Num_cgfie"
    End Function

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward; Index 3
    ''' on five rows gives one Rewind and three MoveNext calls. With no rows loaded, every Index of
    ''' zero or more takes the first branch, whose loop runs zero times, so only Rewind happens.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)

        ' An index at or past RowCount rewinds and then moves RowCount - 1 times from the first
        ' row, which leaves the cursor on the last row. Cost grows with the index, because every
        ' call starts again from the first row.
        If (Index >= MyBase.RowCount) Then

            MyBase.Rewind()

            For i As Integer = 0 To MyBase.RowCount - 2 Step 1
                MyBase.MoveNext()
            Next
            Exit Sub
        End If

        ' Zero and negative indexes both leave the cursor on the first row.
        If (Index <= 0) Then
            MyBase.Rewind()
            Exit Sub
        End If


        MyBase.Rewind()

        For i As Integer = 0 To Index - 1 Step 1
            MyBase.MoveNext()
        Next

    End Sub


#End Region

#Region "ITEM GESTIMP COM JOINS "

    ''' <summary>
    ''' Created once by the Joins property and registered with the query at that moment.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' On first access the proxy is handed to Query.SetJoins, so joins added through later Joins
    ''' accesses reach the same query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Gathers the checks run before AddNew, Insert and Alter; at present it runs the not-null
    ''' check only.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigGestaoFinImobEmailInfo As ConfigGestaoFinImobEmailInfo)
        Try
            ValidaDadosNotNull(objConfigGestaoFinImobEmailInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Private Sub ValidaDELETE(ByVal Num_cgfie As Int64)
        Try

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Collects the names of missing values into a comma-terminated list; only Obra_cgfie is
    ''' checked, so a failing call throws ExceptionValoresInvalidos with the message "Obra_cgfie,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigGestaoFinImobEmailInfo As ConfigGestaoFinImobEmailInfo)

        Dim sMensagem As String = ""
        Try

            If objConfigGestaoFinImobEmailInfo.Obra_cgfie Is Nothing Then
                sMensagem += "Obra_cgfie,"
            End If

            If sMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", sMensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upserts into the loaded rows: with rows present it looks the info's key up first and adds a
    ''' row only when the lookup ends at EOF, otherwise the row found is overwritten. With no rows
    ''' it always adds. Num_cgfie is not copied from the info object.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigGestaoFinImobEmailInfo As ConfigGestaoFinImobEmailInfo)
        Try

            ValidaDados(objConfigGestaoFinImobEmailInfo)

            ' Skipping the lookup on an empty set avoids searching when nothing is loaded.
            If RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objConfigGestaoFinImobEmailInfo)

                If DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If

            Me.Empresa_cgfie = objConfigGestaoFinImobEmailInfo.Empresa_cgfie
            Me.Obra_cgfie = objConfigGestaoFinImobEmailInfo.Obra_cgfie
            Me.TipoRelatorio_cgfie = objConfigGestaoFinImobEmailInfo.TipoRelatorio_cgfie

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, lets the base class insert, then returns Num_cgfie read back from the info
    ''' object. CInt narrows that Int64, so a key above Int32.MaxValue raises OverflowException
    ''' here.
    ''' </summary>
    Public Function Insert(ByVal objConfigGestaoFinImobEmailInfo As ConfigGestaoFinImobEmailInfo) As Integer
        Try
            ValidaDados(objConfigGestaoFinImobEmailInfo)
            MyBase.Insert(objConfigGestaoFinImobEmailInfo)
            Return CInt(objConfigGestaoFinImobEmailInfo.Num_cgfie)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Validates the info object the same way as Insert before the base class applies the change.
    ''' </summary>
    Public Sub Alter(ByVal objConfigGestaoFinImobEmailInfo As ConfigGestaoFinImobEmailInfo)
        Try
            ValidaDados(objConfigGestaoFinImobEmailInfo)
            MyBase.Alter(objConfigGestaoFinImobEmailInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds an info object carrying only the key and passes it to the info overload, so all
    ''' delete work happens in one place.
    ''' </summary>
    Public Sub Delete(ByVal Num_cgfie As Int64)
        Try
            ValidaDELETE(Num_cgfie)
            Dim objConfigGestaoFinImobEmailInfo As New ConfigGestaoFinImobEmailInfo
            objConfigGestaoFinImobEmailInfo.Num_cgfie = Num_cgfie
            Delete(objConfigGestaoFinImobEmailInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base delete, the loaded rows are brought in line with the database: the current
    ''' position and filter are saved, the row with the same key is removed from the view and
    ''' accepted, and the saved position and filter are then restored.
    ''' </summary>
    Public Sub Delete(ByVal objConfigGestaoFinImobEmailInfo As ConfigGestaoFinImobEmailInfo)
        Dim objConfigGestaoFinImobEmail As New ConfigGestaoFinImobEmail
        Try
            ValidaDELETE(objConfigGestaoFinImobEmailInfo.Num_cgfie)

            MyBase.Delete(objConfigGestaoFinImobEmailInfo)

            ' Verifica se o registro foi realmente apagado

            If MyBase.RowCount <> 0 Then


                ' Armazena Posição Atual

                MyBase.ArmazenarPosicaoEFiltro()

                ' Verifica se o registro ainda existe.

                Dim objConfigGestaoFinImobEmailInfoX As New ConfigGestaoFinImobEmailInfo

                ' The lookup object carries only the key so FindByPrimaryKey matches on Num_cgfie
                ' alone.
                objConfigGestaoFinImobEmailInfoX.Num_cgfie = objConfigGestaoFinImobEmailInfo.Num_cgfie

                MyBase.FindByPrimaryKey(objConfigGestaoFinImobEmailInfoX)

                ' If the key is not among the loaded rows, nothing is removed locally and only the
                ' position is restored.
                If Not DefaultView.EOF Then
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                'Restaura Posição Anterior

                MyBase.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies the current row's four values into a new info object.
    ''' </summary>
    Public Function GetInfoData() As ConfigGestaoFinImobEmailInfo
        Dim objConfigGestaoFinImobEmailInfo As New ConfigGestaoFinImobEmailInfo
        ' With no current row, EOF or BOF is true. In that case a new info object with default
        ' field values is returned and no field is read.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
            objConfigGestaoFinImobEmailInfo.Num_cgfie = Me.Num_cgfie
            objConfigGestaoFinImobEmailInfo.Empresa_cgfie = Me.Empresa_cgfie
            objConfigGestaoFinImobEmailInfo.Obra_cgfie = Me.Obra_cgfie
            objConfigGestaoFinImobEmailInfo.TipoRelatorio_cgfie = Me.TipoRelatorio_cgfie
        End If
        Return objConfigGestaoFinImobEmailInfo
    End Function

#Region " Parameters "
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access, so two reads give two separate
    ''' Parameter objects; sizes are 0 for the fixed-width integer types and 5 for the VarChar
    ''' Obra_cgfie.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_cgfie() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_cgfie", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_cgfie() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cgfie", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_cgfie() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_cgfie", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property TipoRelatorio_cgfie() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoRelatorio_cgfie", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region " ColumnNames COM "
    ''' <summary>
    ''' Instance mirror of ColumnNames for COM callers; its properties return the same strings as
    ''' the constants below.
    ''' </summary>
    <ComClass()> _
    Public Class ConfigGestaoFinImobEmailColumnNames

        Public ReadOnly Property Num_cgfie() As String
            Get
                Return "Num_cgfie"
            End Get
        End Property

        Public ReadOnly Property Empresa_cgfie() As String
            Get
                Return "Empresa_cgfie"
            End Get
        End Property

        Public ReadOnly Property Obra_cgfie() As String
            Get
                Return "Obra_cgfie"
            End Get
        End Property

        Public ReadOnly Property TipoRelatorio_cgfie() As String
            Get
                Return "TipoRelatorio_cgfie"
            End Get
        End Property

    End Class
#End Region

#Region " ColumnNames "
    ''' <summary>
    ''' Compile-time column names used by the typed properties, the where and aggregate tear-offs
    ''' and the join tear-offs.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_cgfie As String = "Num_cgfie"
        Public Const Empresa_cgfie As String = "Empresa_cgfie"
        Public Const Obra_cgfie As String = "Obra_cgfie"
        Public Const TipoRelatorio_cgfie As String = "TipoRelatorio_cgfie"

    End Class
#End Region

#Region "Where Clause"
#Region " WhereParameter TearOff's"
    ''' <summary>
    ''' Keeps one where parameter per column for repeated use, while TearOff hands out a new one on
    ''' each access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object itself is created once and reused; it is the parameters it produces
        ''' that are new each time.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOffWhereParameter Class"
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each access builds a new equality condition and adds it to the entity query, so
            ''' reading TearOff.Num_cgfie twice adds two conditions, which allows two tests on one
            ''' column.
            ''' </summary>
            Public ReadOnly Property Num_cgfie() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_cgfie, Parameters.Num_cgfie, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Empresa_cgfie() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_cgfie, Parameters.Empresa_cgfie, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Obra_cgfie() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obra_cgfie, Parameters.Obra_cgfie, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property TipoRelatorio_cgfie() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoRelatorio_cgfie, Parameters.TipoRelatorio_cgfie, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Cached: the first access adds one condition through the tear-off, and later accesses
        ''' return that same parameter without adding another until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_cgfie() As WhereParameter
            Get
                If _Num_cgfie_W Is Nothing Then
                    _Num_cgfie_W = TearOff.Num_cgfie
                End If
                Return _Num_cgfie_W
            End Get
        End Property

        Public ReadOnly Property Empresa_cgfie() As WhereParameter
            Get
                If _Empresa_cgfie_W Is Nothing Then
                    _Empresa_cgfie_W = TearOff.Empresa_cgfie
                End If
                Return _Empresa_cgfie_W
            End Get
        End Property

        Public ReadOnly Property Obra_cgfie() As WhereParameter
            Get
                If _Obra_cgfie_W Is Nothing Then
                    _Obra_cgfie_W = TearOff.Obra_cgfie
                End If
                Return _Obra_cgfie_W
            End Get
        End Property

        Public ReadOnly Property TipoRelatorio_cgfie() As WhereParameter
            Get
                If _TipoRelatorio_cgfie_W Is Nothing Then
                    _TipoRelatorio_cgfie_W = TearOff.TipoRelatorio_cgfie
                End If
                Return _TipoRelatorio_cgfie_W
            End Get
        End Property

        Private _Num_cgfie_W As WhereParameter = Nothing
        Private _Empresa_cgfie_W As WhereParameter = Nothing
        Private _Obra_cgfie_W As WhereParameter = Nothing
        Private _TipoRelatorio_cgfie_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the four cached parameters and flushes every where parameter from the query,
        ''' including those added through TearOff directly, so the next cached access adds a fresh
        ''' condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_cgfie_W = Nothing
            _Empresa_cgfie_W = Nothing
            _Obra_cgfie_W = Nothing
            _TipoRelatorio_cgfie_W = Nothing
            _entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region " AggregateParameter TearOff's"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates: the cached properties add one parameter per column,
    ''' while each TearOff access adds another.
    ''' </summary>
    <ComVisible(False)> _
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

#Region "TearOffAggregateParameter Class"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Adds a new aggregate parameter for the column to the query on every access.
            ''' </summary>
            Public ReadOnly Property Num_cgfie() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_cgfie, Parameters.Num_cgfie)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Empresa_cgfie() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cgfie, Parameters.Empresa_cgfie)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Obra_cgfie() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cgfie, Parameters.Obra_cgfie)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property TipoRelatorio_cgfie() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoRelatorio_cgfie, Parameters.TipoRelatorio_cgfie)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached, so repeated reads reuse the first parameter instead of registering another.
        ''' </summary>
        Public ReadOnly Property Num_cgfie() As AggregateParameter
            Get
                If _Num_cgfie_W Is Nothing Then
                    _Num_cgfie_W = TearOff.Num_cgfie
                End If
                Return _Num_cgfie_W
            End Get
        End Property

        Public ReadOnly Property Empresa_cgfie() As AggregateParameter
            Get
                If _Empresa_cgfie_W Is Nothing Then
                    _Empresa_cgfie_W = TearOff.Empresa_cgfie
                End If
                Return _Empresa_cgfie_W
            End Get
        End Property

        Public ReadOnly Property Obra_cgfie() As AggregateParameter
            Get
                If _Obra_cgfie_W Is Nothing Then
                    _Obra_cgfie_W = TearOff.Obra_cgfie
                End If
                Return _Obra_cgfie_W
            End Get
        End Property

        Public ReadOnly Property TipoRelatorio_cgfie() As AggregateParameter
            Get
                If _TipoRelatorio_cgfie_W Is Nothing Then
                    _TipoRelatorio_cgfie_W = TearOff.TipoRelatorio_cgfie
                End If
                Return _TipoRelatorio_cgfie_W
            End Get
        End Property

        Private _Num_cgfie_W As AggregateParameter = Nothing
        Private _Empresa_cgfie_W As AggregateParameter = Nothing
        Private _Obra_cgfie_W As AggregateParameter = Nothing
        Private _TipoRelatorio_cgfie_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Drops the cached parameters and flushes all aggregate parameters from the query, so
        ''' later accesses start over.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_cgfie_W = Nothing
            _Empresa_cgfie_W = Nothing
            _Obra_cgfie_W = Nothing
            _TipoRelatorio_cgfie_W = Nothing
            _entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter; the conditions and result columns live in that parameter, not in
    ''' this wrapper, so they outlive it.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result by passing it to the wrapped
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition dictionary and the cached properties together, so the next
        ''' property access builds a new condition instead of returning one no longer in the
        ''' dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_cgfie_J = Nothing
            _Empresa_cgfie_J = Nothing
            _Obra_cgfie_J = Nothing
            _TipoRelatorio_cgfie_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim objName As String

            If FromJoinClause Is Nothing Then
                objName = ColumnParameter.Name.Replace("@", "")
            Else
                objName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim o As JoinCondition

            If _joinparameter.JoinConditions.ContainsKey(objName) Then
                o = _joinparameter.JoinConditions.Item(objName)
            Else
                o = New JoinCondition(objName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(o)
            End If

            Return o
        End Function
#Region "Fields Collection"

        ''' <summary>
        ''' Cached per wrapper; since JoinsProxy builds a new JoinClause on every lookup, this cache
        ''' lasts only as long as the wrapper, while the condition itself stays in the
        ''' JoinParameter.
        ''' </summary>
        Public ReadOnly Property Num_cgfie() As JoinCondition
            Get
                If _Num_cgfie_J Is Nothing Then
                    _Num_cgfie_J = TearOff.Num_cgfie
                End If
                Return _Num_cgfie_J
            End Get
        End Property

        Public ReadOnly Property Empresa_cgfie() As JoinCondition
            Get
                If _Empresa_cgfie_J Is Nothing Then
                    _Empresa_cgfie_J = TearOff.Empresa_cgfie
                End If
                Return _Empresa_cgfie_J
            End Get
        End Property

        Public ReadOnly Property Obra_cgfie() As JoinCondition
            Get
                If _Obra_cgfie_J Is Nothing Then
                    _Obra_cgfie_J = TearOff.Obra_cgfie
                End If
                Return _Obra_cgfie_J
            End Get
        End Property

        Public ReadOnly Property TipoRelatorio_cgfie() As JoinCondition
            Get
                If _TipoRelatorio_cgfie_J Is Nothing Then
                    _TipoRelatorio_cgfie_J = TearOff.TipoRelatorio_cgfie
                End If
                Return _TipoRelatorio_cgfie_J
            End Get
        End Property

#End Region

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the where tear-offs, these look up the bare column name first and add a condition
        ''' only when none exists, so repeated access never duplicates a join condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Looks up the key "Num_cgfie" in the join conditions and creates an equality
            ''' condition on that column only when the key is absent.
            ''' </summary>
            Public ReadOnly Property Num_cgfie() As JoinCondition
                Get
                    Dim o As JoinCondition
                    Dim ColumnName = ColumnNames.Num_cgfie
                    If _clause.JoinConditions.ContainsKey(ColumnName) Then

                        o = _clause.JoinConditions(ColumnName)
                    Else
                        o = New JoinCondition(ColumnName, Parameters.Num_cgfie, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobEmail")
                        _clause.AddJoinCondition(o)
                    End If

                    Return o
                End Get
            End Property

            Public ReadOnly Property Empresa_cgfie() As JoinCondition
                Get
                    Dim o As JoinCondition
                    Dim ColumnName = ColumnNames.Empresa_cgfie
                    If _clause.JoinConditions.ContainsKey(ColumnName) Then

                        o = _clause.JoinConditions(ColumnName)
                    Else
                        o = New JoinCondition(ColumnName, Parameters.Empresa_cgfie, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobEmail")
                        _clause.AddJoinCondition(o)
                    End If

                    Return o
                End Get
            End Property

            Public ReadOnly Property Obra_cgfie() As JoinCondition
                Get
                    Dim o As JoinCondition
                    Dim ColumnName = ColumnNames.Obra_cgfie
                    If _clause.JoinConditions.ContainsKey(ColumnName) Then

                        o = _clause.JoinConditions(ColumnName)
                    Else
                        o = New JoinCondition(ColumnName, Parameters.Obra_cgfie, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobEmail")
                        _clause.AddJoinCondition(o)
                    End If

                    Return o
                End Get
            End Property

            Public ReadOnly Property TipoRelatorio_cgfie() As JoinCondition
                Get
                    Dim o As JoinCondition
                    Dim ColumnName = ColumnNames.TipoRelatorio_cgfie
                    If _clause.JoinConditions.ContainsKey(ColumnName) Then

                        o = _clause.JoinConditions(ColumnName)
                    Else
                        o = New JoinCondition(ColumnName, Parameters.TipoRelatorio_cgfie, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobEmail")
                        _clause.AddJoinCondition(o)
                    End If

                    Return o
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
#End Region

        Private _Num_cgfie_J As JoinCondition = Nothing
        Private _Empresa_cgfie_J As JoinCondition = Nothing
        Private _Obra_cgfie_J As JoinCondition = Nothing
        Private _TipoRelatorio_cgfie_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' The indexer below returns Nothing for an alias that isn't registered, so callers must check
    ''' before using the JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

#Region "Indexers"
        Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built around the stored JoinParameter on each lookup;
                    ' anything added through it is kept in that shared parameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
#End Region
    End Class
#End Region

End Class
