' Maps the QualificaFornecedor table onto a recordset-backed entity built on SqlClientEntity.
' Typed properties and string-typed s_ properties read and write the ten columns of the current
' row, and LoadAll and LoadByPrimaryKey fill the recordset with text SQL. The insert, update and
' delete commands all draw their parameters from the nested Parameters class, and the composite
' key is CodPes_Quali, Emp_Quali and Num_Quali. Where, Aggregate and Joins are created on first
' use and register conditions on the base Query object; each keeps per-column caches that its
' reset method must clear before a new filter is built. The methods that take a
' QualificaFornecedorInfo validate it and then copy values between it and the row under the
' cursor, so cursor position decides which row GetInfoData, AddNew and Delete act on.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports UAUADODB.CommandTypeEnum

''' <summary>
''' Declared MustInherit, so it is used through a derived class. SqlClientEntity supplies the
''' recordset, the Query object and the typed Get/Set helpers that every column property here
''' depends on.
''' </summary>
Public MustInherit Class _QualificaFornecedor
    Inherits SqlClientEntity
    ''' <summary>
    ''' Holds one Field slot per column. Every typed get and set passes the slot, together with the
    ''' column name, to MyBase.GetField. MyFields is private, so nothing outside this class reaches
    ''' these slots.
    ''' </summary>
    Private fields As New MyFields
    Public Sub New()
        ' QuerySource names the table used by LoadAll, LoadByPrimaryKey, the insert and delete
        ' commands and every where parameter, so it must be set before any of those run. Join
        ' conditions built by TearOffJoinParameter do not read this property; they pass the same
        ' table name as a literal.
        Me.QuerySource = "QualificaFornecedor"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew. The overload that takes a QualificaFornecedorInfo calls
    ''' MyBase.AddNew directly, so code added here would not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()

        MyBase.AddNew()

    End Sub
    ''' <summary>
    ''' Loads every row of the table. The statement has no placeholders, so a Nothing parameter list
    ''' is passed and the command is sent as plain text.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function
    ''' <summary>
    ''' Loads the row that matches the three-part key. Parameters are added in the order
    ''' CodPes_Quali, Emp_Quali, Num_Quali. GetPrimaryKeyFields reports the same order and
    ''' GetDeleteCommand appends in it, so the three lists line up.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodPes_Quali As Integer, ByVal Emp_Quali As Short, ByVal Num_Quali As Integer) As Boolean

        Dim parametros As ListDictionary = New ListDictionary

        Dim wherePrimaryKey As String = ""

        parametros.Add(Parameters.CodPes_Quali, CodPes_Quali)

        parametros.Add(Parameters.Emp_Quali, Emp_Quali)

        parametros.Add(Parameters.Num_Quali, Num_Quali)

        ' The text that UAUADODBUtil.CriaDeclaracaoParametros returns for the three parameters is
        ' placed before the SELECT. The statement therefore carries that prefix first and the
        ' query after it.
        Dim sqlConcat As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' wherePrimaryKey is still empty at this point, so the text ends at WHERE. The key
        ' predicate is assigned on the next step and appended when the command is sent.
        sqlConcat = sqlConcat + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        ' The text GetWherePrimaryKey returns is what completes the statement left open above. The
        ' values travel separately in parametros.
        wherePrimaryKey = GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlConcat + wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' A COM-facing copy of the column names, as read-only properties, handed out by
    ''' ColumnNamesCOM. .NET code uses the ColumnNames constants, which are hidden from COM. Both
    ''' lists must be kept in step whenever a column is added or renamed.
    ''' </summary>
    <ComClass()> _
    Public Class QualificaFornecedorColumnNames
        Public ReadOnly Property Num_Quali() As String
            Get
                Return "Num_Quali"
            End Get
        End Property
        Public ReadOnly Property CodPes_Quali() As String
            Get
                Return "CodPes_Quali"
            End Get
        End Property
        Public ReadOnly Property Emp_Quali() As String
            Get
                Return "Emp_Quali"
            End Get
        End Property
        Public ReadOnly Property NumQuest_Quali() As String
            Get
                Return "NumQuest_Quali"
            End Get
        End Property
        Public ReadOnly Property Status_Quali() As String
            Get
                Return "Status_Quali"
            End Get
        End Property
        Public ReadOnly Property DataQuali_Quali() As String
            Get
                Return "DataQuali_Quali"
            End Get
        End Property
        Public ReadOnly Property UsrQuali_Quali() As String
            Get
                Return "UsrQuali_Quali"
            End Get
        End Property
        Public ReadOnly Property DataDesQuali_Quali() As String
            Get
                Return "DataDesQuali_Quali"
            End Get
        End Property
        Public ReadOnly Property UsrDesQuali_Quali() As String
            Get
                Return "UsrDesQuali_Quali"
            End Get
        End Property
        Public ReadOnly Property Anexos_Quali() As String
            Get
                Return "Anexos_Quali"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Creates the COM column-name object on the first call and returns that same instance
    ''' afterwards, so each entity hands COM clients a single object.
    ''' </summary>
    Public Function ColumnNamesCOM() As QualificaFornecedorColumnNames
        If anm Is Nothing Then anm = New QualificaFornecedorColumnNames
        Return anm
    End Function
    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until that method is first called.
    ''' </summary>
    Private anm As QualificaFornecedorColumnNames

    ''' <summary>
    ''' Typed accessor for Num_Quali in the current row. Every typed property follows this pattern:
    ''' find the column through GetField using its Field slot and name, then convert with the
    ''' matching helper. The helpers are Integer here, Short for Emp_Quali, Byte for Status_Quali
    ''' and Anexos_Quali, and DateTime or String for the rest. These properties do no null check;
    ''' use the s_ variants or IsColumnNull when a column may be null.
    ''' </summary>
    Public Overridable Property Num_Quali As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_Quali, "Num_Quali"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_Quali, "Num_Quali"), Value)
        End Set
    End Property

    Public Overridable Property CodPes_Quali As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPes_Quali, "CodPes_Quali"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPes_Quali, "CodPes_Quali"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Emp_Quali is the Short part of the key. It goes through GetShort and SetShort, which matches
    ''' the SmallInt parameter declared in Parameters.
    ''' </summary>
    Public Overridable Property Emp_Quali As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Emp_Quali, "Emp_Quali"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Emp_Quali, "Emp_Quali"), Value)
        End Set
    End Property

    Public Overridable Property NumQuest_Quali As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumQuest_Quali, "NumQuest_Quali"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumQuest_Quali, "NumQuest_Quali"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Typed as Byte to match the TinyInt parameter, so this property cannot be assigned values
    ''' outside 0 to 255.
    ''' </summary>
    Public Overridable Property Status_Quali As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_Quali, "Status_Quali"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Status_Quali, "Status_Quali"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A DateTime column read and written through GetDateTime and SetDateTime. Whether the value is
    ''' null is tested separately with IsColumnNull, as GetInfoData does.
    ''' </summary>
    Public Overridable Property DataQuali_Quali As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataQuali_Quali, "DataQuali_Quali"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataQuali_Quali, "DataQuali_Quali"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column whose parameter is declared VarChar with size 8 in Parameters.UsrQuali_Quali.
    ''' This property itself places no limit on length.
    ''' </summary>
    Public Overridable Property UsrQuali_Quali As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrQuali_Quali, "UsrQuali_Quali"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrQuali_Quali, "UsrQuali_Quali"), Value)
        End Set
    End Property

    Public Overridable Property DataDesQuali_Quali As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataDesQuali_Quali, "DataDesQuali_Quali"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataDesQuali_Quali, "DataDesQuali_Quali"), Value)
        End Set
    End Property

    Public Overridable Property UsrDesQuali_Quali As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrDesQuali_Quali, "UsrDesQuali_Quali"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrDesQuali_Quali, "UsrDesQuali_Quali"), Value)
        End Set
    End Property

    Public Overridable Property Anexos_Quali As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_Quali, "Anexos_Quali"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_Quali, "Anexos_Quali"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of Num_Quali that turns a database null into an empty string and back. Assigning
    ''' an empty string calls SetColumnNull, and reading afterwards returns an empty string.
    ''' Assigning "15" converts through SetIntegerAsString and stores 15 through the typed Num_Quali
    ''' setter. Every s_ property below follows this pattern with the helpers for its own type.
    ''' </summary>
    Public Overridable Property s_Num_Quali As String
        Get
            If MyBase.IsColumnNull("Num_Quali") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_Quali, "Num_Quali"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only an exact empty string counts as null. Any other text, including spaces, goes to
            ' SetIntegerAsString for conversion.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_Quali")
            Else
                Me.Num_Quali = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodPes_Quali As String
        Get
            If MyBase.IsColumnNull("CodPes_Quali") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPes_Quali, "CodPes_Quali"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodPes_Quali")
            Else
                Me.CodPes_Quali = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The Short key column uses GetShortAsString and SetShortAsString. Beyond that it follows the
    ''' same empty-string-means-null mapping as s_Num_Quali.
    ''' </summary>
    Public Overridable Property s_Emp_Quali As String
        Get
            If MyBase.IsColumnNull("Emp_Quali") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Emp_Quali, "Emp_Quali"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Emp_Quali")
            Else
                Me.Emp_Quali = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumQuest_Quali As String
        Get
            If MyBase.IsColumnNull("NumQuest_Quali") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumQuest_Quali, "NumQuest_Quali"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumQuest_Quali")
            Else
                Me.NumQuest_Quali = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Status_Quali As String
        Get
            If MyBase.IsColumnNull("Status_Quali") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Status_Quali, "Status_Quali"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Status_Quali")
            Else
                Me.Status_Quali = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date text passes through GetDateTimeAsString and SetDateTimeAsString, so those helpers
    ''' decide which format is produced and accepted.
    ''' </summary>
    Public Overridable Property s_DataQuali_Quali As String
        Get
            If MyBase.IsColumnNull("DataQuali_Quali") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataQuali_Quali, "DataQuali_Quali"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataQuali_Quali")
            Else
                Me.DataQuali_Quali = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For string columns an empty string also means null, so this property cannot store an empty
    ''' but non-null value. The typed UsrQuali_Quali setter does not go through this empty-string
    ''' test.
    ''' </summary>
    Public Overridable Property s_UsrQuali_Quali As String
        Get
            If MyBase.IsColumnNull("UsrQuali_Quali") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrQuali_Quali, "UsrQuali_Quali"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrQuali_Quali")
            Else
                Me.UsrQuali_Quali = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataDesQuali_Quali As String
        Get
            If MyBase.IsColumnNull("DataDesQuali_Quali") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataDesQuali_Quali, "DataDesQuali_Quali"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataDesQuali_Quali")
            Else
                Me.DataDesQuali_Quali = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Follows the same empty-string-means-null rule as s_UsrQuali_Quali.
    ''' </summary>
    Public Overridable Property s_UsrDesQuali_Quali As String
        Get
            If MyBase.IsColumnNull("UsrDesQuali_Quali") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrDesQuali_Quali, "UsrDesQuali_Quali"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrDesQuali_Quali")
            Else
                Me.UsrDesQuali_Quali = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Anexos_Quali As String
        Get
            If MyBase.IsColumnNull("Anexos_Quali") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_Quali, "Anexos_Quali"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Anexos_Quali")
            Else
                Me.Anexos_Quali = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Creates a single WhereClause bound to this entity on first access. Every filter parameter it
    ''' creates is registered on MyBase.Query, and the same clause and its caches are reused until
    ''' WhereClauseReset clears them.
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
    ''' Stays Nothing until Where is first read. After that it holds one clause for the life of the
    ''' entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Creates a single AggregateClause on first access. Like Where, it registers on the shared
    ''' Query object and keeps per-column caches until AggregateClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim strInsert As New StringBuilder
        Dim strValues As New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        For Each p In cmd.Parameters
            strInsert.Append("[")
            strInsert.Append(p.Name.Replace("@", ""))
            strInsert.Append("],")
            strValues.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma the loop leaves behind.
        ' CreateParameters always appends ten parameters, so neither builder is empty here and the
        ' length passed is never negative.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same ten parameters as the insert and lets the base GetSQLUpdate produce the
    ''' statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Appends only the three key parameters, in the order CodPes_Quali, Emp_Quali, Num_Quali that
    ''' GetPrimaryKeyFields returns.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strSQLDelete As New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.CodPes_Quali)

        cmd.Parameters.Append(Parameters.Emp_Quali)

        cmd.Parameters.Append(Parameters.Num_Quali)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The command text is the declaration text from CriaDeclaracaoParametros, followed by the
        ' DELETE with the key predicate from GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Appends one parameter per column, key columns first. GetInsertCommand builds both its column
    ''' list and its ? placeholders from this collection, so reordering or adding a line here
    ''' changes the INSERT text and the binding order together. A new column also needs its own
    ''' Parameters property.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Num_Quali)

        cmd.Parameters.Append(Parameters.CodPes_Quali)

        cmd.Parameters.Append(Parameters.Emp_Quali)

        cmd.Parameters.Append(Parameters.NumQuest_Quali)

        cmd.Parameters.Append(Parameters.Status_Quali)

        cmd.Parameters.Append(Parameters.DataQuali_Quali)

        cmd.Parameters.Append(Parameters.UsrQuali_Quali)

        cmd.Parameters.Append(Parameters.DataDesQuali_Quali)

        cmd.Parameters.Append(Parameters.UsrDesQuali_Quali)

        cmd.Parameters.Append(Parameters.Anexos_Quali)

    End Sub

    ''' <summary>
    ''' Returns the key column names in the order CodPes_Quali, Emp_Quali, Num_Quali.
    ''' LoadByPrimaryKey and GetDeleteCommand add their parameters in this same order.
    ''' </summary>
    Protected Overloads Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {ColumnNames.CodPes_Quali, ColumnNames.Emp_Quali, ColumnNames.Num_Quali}

    End Function

    ''' <summary>
    ''' Era necessidade usar modelo VB6 para achar próximo a inserido
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)

        ' Any index at or past RowCount leaves the cursor on the last row. Rewind followed by
        ' RowCount - 1 calls to MoveNext gets there; with 3 rows, two moves from row 0 end on
        ' row 2.
        If Index >= Me.RowCount Then
            Me.Rewind()
            Dim I As Integer
            ' When RowCount is 0 or 1 the range 0 To RowCount - 2 is empty, so only Rewind runs.
            For I = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        ' An index of zero or below selects the first row, and Rewind alone puts the cursor there.
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If

        ' Remaining case, 0 < Index < RowCount: rewind, then call MoveNext Index times. With Index
        ' 2 the loop runs for idx 0 and idx 1 and stops on row 2. Every call walks from the start,
        ' so the cost grows with Index.
        Dim idx As Integer
        Me.Rewind()
        For idx = 0 To Index - 1
            Me.MoveNext()
        Next
        Return

    End Sub

    ''' <summary>
    ''' Created the first time Joins is read and registered with the base Query at that moment.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Creates the JoinsProxy on the first call and passes it to MyBase.Query.SetJoins once. Later
    ''' calls return the same proxy, so joins added through it are the ones the query sees.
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
    ''' Column names as constants for .NET callers. They are used by GetPrimaryKeyFields, by the
    ''' where, aggregate and join builders, and by the null checks in GetInfoData.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_Quali As String = "Num_Quali"
        Public Const CodPes_Quali As String = "CodPes_Quali"
        Public Const Emp_Quali As String = "Emp_Quali"
        Public Const NumQuest_Quali As String = "NumQuest_Quali"
        Public Const Status_Quali As String = "Status_Quali"
        Public Const DataQuali_Quali As String = "DataQuali_Quali"
        Public Const UsrQuali_Quali As String = "UsrQuali_Quali"
        Public Const DataDesQuali_Quali As String = "DataDesQuali_Quali"
        Public Const UsrDesQuali_Quali As String = "UsrDesQuali_Quali"
        Public Const Anexos_Quali As String = "Anexos_Quali"

    End Class

    ''' <summary>
    ''' Defines one parameter per column: its name with an @ prefix, its SQL type and its size,
    ''' which is 8 for the two VarChar columns and 0 elsewhere. GetInsertCommand and
    ''' AddJoinCondition use the name without the @ as the column name, so every parameter's name
    ''' must match its column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Nothing is stored in this class: each access calls CriaADODBAParameter again. Each
        ''' command that appends Parameters.X therefore gets whatever that call returns at that
        ''' moment.
        ''' </summary>
        Public Shared ReadOnly Property Num_Quali() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Quali", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_Quali() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_Quali", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Emp_Quali() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Emp_Quali", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumQuest_Quali() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumQuest_Quali", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_Quali() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_Quali", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataQuali_Quali() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataQuali_Quali", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrQuali_Quali() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrQuali_Quali", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataDesQuali_Quali() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataDesQuali_Quali", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrDesQuali_Quali() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrDesQuali_Quali", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Quali() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Quali", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds the Field slots that the typed column properties pass to GetField. It has one property
    ''' and one backing field per column and no logic of its own.
    ''' </summary>
    Private Class MyFields

        Public Property Num_Quali() As Field
            Get
                Return Me._Num_Quali
            End Get
            Set(ByVal Value As Field)
                Me._Num_Quali = Value
            End Set
        End Property
        Private _Num_Quali As Field

        Public Property CodPes_Quali() As Field
            Get
                Return Me._CodPes_Quali
            End Get
            Set(ByVal Value As Field)
                Me._CodPes_Quali = Value
            End Set
        End Property
        Private _CodPes_Quali As Field

        Public Property Emp_Quali() As Field
            Get
                Return Me._Emp_Quali
            End Get
            Set(ByVal Value As Field)
                Me._Emp_Quali = Value
            End Set
        End Property
        Private _Emp_Quali As Field

        Public Property NumQuest_Quali() As Field
            Get
                Return Me._NumQuest_Quali
            End Get
            Set(ByVal Value As Field)
                Me._NumQuest_Quali = Value
            End Set
        End Property
        Private _NumQuest_Quali As Field

        Public Property Status_Quali() As Field
            Get
                Return Me._Status_Quali
            End Get
            Set(ByVal Value As Field)
                Me._Status_Quali = Value
            End Set
        End Property
        Private _Status_Quali As Field

        Public Property DataQuali_Quali() As Field
            Get
                Return Me._DataQuali_Quali
            End Get
            Set(ByVal Value As Field)
                Me._DataQuali_Quali = Value
            End Set
        End Property
        Private _DataQuali_Quali As Field

        Public Property UsrQuali_Quali() As Field
            Get
                Return Me._UsrQuali_Quali
            End Get
            Set(ByVal Value As Field)
                Me._UsrQuali_Quali = Value
            End Set
        End Property
        Private _UsrQuali_Quali As Field

        Public Property DataDesQuali_Quali() As Field
            Get
                Return Me._DataDesQuali_Quali
            End Get
            Set(ByVal Value As Field)
                Me._DataDesQuali_Quali = Value
            End Set
        End Property
        Private _DataDesQuali_Quali As Field

        Public Property UsrDesQuali_Quali() As Field
            Get
                Return Me._UsrDesQuali_Quali
            End Get
            Set(ByVal Value As Field)
                Me._UsrDesQuali_Quali = Value
            End Set
        End Property
        Private _UsrDesQuali_Quali As Field

        Public Property Anexos_Quali() As Field
            Get
                Return Me._Anexos_Quali
            End Get
            Set(ByVal Value As Field)
                Me._Anexos_Quali = Value
            End Set
        End Property
        Private _Anexos_Quali As Field

    End Class

    ''' <summary>
    ''' Builds equality filters on the shared Query for this entity's table. Each column property
    ''' hands out one cached WhereParameter, so reading Where.Num_Quali twice returns the same
    ''' object and registers it only once. TearOff skips that cache.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause, on first read. It holds only a back-reference to this
        ''' clause.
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
        ''' Each property here registers a new WhereParameter with the entity's Query on every
        ''' access, using Operand.Equal and the table name from QuerySource. Reading
        ''' TearOff.Num_Quali twice adds two Num_Quali conditions, which is how one column can be
        ''' filtered more than once, for example at both ends of a range.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Quali() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Quali, Parameters.Num_Quali, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so just reading this property
                    ' changes the query. The object returned is the one just registered, so values
                    ' set on it apply to that condition.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_Quali() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_Quali, Parameters.CodPes_Quali, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Emp_Quali() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_Quali, Parameters.Emp_Quali, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumQuest_Quali() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumQuest_Quali, Parameters.NumQuest_Quali, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_Quali() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_Quali, Parameters.Status_Quali, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataQuali_Quali() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataQuali_Quali, Parameters.DataQuali_Quali, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrQuali_Quali() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrQuali_Quali, Parameters.UsrQuali_Quali, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataDesQuali_Quali() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDesQuali_Quali, Parameters.DataDesQuali_Quali, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrDesQuali_Quali() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrDesQuali_Quali, Parameters.UsrDesQuali_Quali, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Quali() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Quali, Parameters.Anexos_Quali, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first access registers a condition through TearOff and caches it. Later accesses
        ''' return the cached object without adding another condition.
        ''' </summary>
        Public ReadOnly Property Num_Quali() As WhereParameter
            Get
                If _Num_Quali_W Is Nothing Then
                    _Num_Quali_W = TearOff.Num_Quali
                End If
                Return _Num_Quali_W
            End Get
        End Property

        Public ReadOnly Property CodPes_Quali() As WhereParameter
            Get
                If _CodPes_Quali_W Is Nothing Then
                    _CodPes_Quali_W = TearOff.CodPes_Quali
                End If
                Return _CodPes_Quali_W
            End Get
        End Property

        Public ReadOnly Property Emp_Quali() As WhereParameter
            Get
                If _Emp_Quali_W Is Nothing Then
                    _Emp_Quali_W = TearOff.Emp_Quali
                End If
                Return _Emp_Quali_W
            End Get
        End Property

        Public ReadOnly Property NumQuest_Quali() As WhereParameter
            Get
                If _NumQuest_Quali_W Is Nothing Then
                    _NumQuest_Quali_W = TearOff.NumQuest_Quali
                End If
                Return _NumQuest_Quali_W
            End Get
        End Property

        Public ReadOnly Property Status_Quali() As WhereParameter
            Get
                If _Status_Quali_W Is Nothing Then
                    _Status_Quali_W = TearOff.Status_Quali
                End If
                Return _Status_Quali_W
            End Get
        End Property

        Public ReadOnly Property DataQuali_Quali() As WhereParameter
            Get
                If _DataQuali_Quali_W Is Nothing Then
                    _DataQuali_Quali_W = TearOff.DataQuali_Quali
                End If
                Return _DataQuali_Quali_W
            End Get
        End Property

        Public ReadOnly Property UsrQuali_Quali() As WhereParameter
            Get
                If _UsrQuali_Quali_W Is Nothing Then
                    _UsrQuali_Quali_W = TearOff.UsrQuali_Quali
                End If
                Return _UsrQuali_Quali_W
            End Get
        End Property

        Public ReadOnly Property DataDesQuali_Quali() As WhereParameter
            Get
                If _DataDesQuali_Quali_W Is Nothing Then
                    _DataDesQuali_Quali_W = TearOff.DataDesQuali_Quali
                End If
                Return _DataDesQuali_Quali_W
            End Get
        End Property

        Public ReadOnly Property UsrDesQuali_Quali() As WhereParameter
            Get
                If _UsrDesQuali_Quali_W Is Nothing Then
                    _UsrDesQuali_Quali_W = TearOff.UsrDesQuali_Quali
                End If
                Return _UsrDesQuali_Quali_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Quali() As WhereParameter
            Get
                If _Anexos_Quali_W Is Nothing Then
                    _Anexos_Quali_W = TearOff.Anexos_Quali
                End If
                Return _Anexos_Quali_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches for the cached Where properties. Nothing means this clause has not yet
        ''' registered a condition for that column.
        ''' </summary>
        Private _Num_Quali_W As WhereParameter = Nothing
        Private _CodPes_Quali_W As WhereParameter = Nothing
        Private _Emp_Quali_W As WhereParameter = Nothing
        Private _NumQuest_Quali_W As WhereParameter = Nothing
        Private _Status_Quali_W As WhereParameter = Nothing
        Private _DataQuali_Quali_W As WhereParameter = Nothing
        Private _UsrQuali_Quali_W As WhereParameter = Nothing
        Private _DataDesQuali_Quali_W As WhereParameter = Nothing
        Private _UsrDesQuali_Quali_W As WhereParameter = Nothing
        Private _Anexos_Quali_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cache and flushes the where parameters held by the entity's Query. Both
        ''' steps are needed together. Flushing alone would leave cached parameters that are no
        ''' longer in the query, and later reads would return them without registering them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_Quali_W = Nothing
            _CodPes_Quali_W = Nothing
            _Emp_Quali_W = Nothing
            _NumQuest_Quali_W = Nothing
            _Status_Quali_W = Nothing
            _DataQuali_Quali_W = Nothing
            _UsrQuali_Quali_W = Nothing
            _DataDesQuali_Quali_W = Nothing
            _UsrDesQuali_Quali_W = Nothing
            _Anexos_Quali_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Typed as BusinessEntity so the nested tear-off can reach its Query and QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. Its cached per-column properties sit on top of
    ''' a TearOff that registers a new AggregateParameter through Query.AddAggregateParameter on
    ''' every access.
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

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Quali() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Quali, Parameters.Num_Quali)
                    ' Unlike the where tear-off, no table name is passed here. The aggregate
                    ' parameter carries only the column name and its Parameters definition.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_Quali() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_Quali, Parameters.CodPes_Quali)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Emp_Quali() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_Quali, Parameters.Emp_Quali)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumQuest_Quali() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumQuest_Quali, Parameters.NumQuest_Quali)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_Quali() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_Quali, Parameters.Status_Quali)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataQuali_Quali() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataQuali_Quali, Parameters.DataQuali_Quali)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrQuali_Quali() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrQuali_Quali, Parameters.UsrQuali_Quali)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataDesQuali_Quali() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataDesQuali_Quali, Parameters.DataDesQuali_Quali)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrDesQuali_Quali() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrDesQuali_Quali, Parameters.UsrDesQuali_Quali)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Quali() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Quali, Parameters.Anexos_Quali)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached access: the first read registers the aggregate once, through TearOff.
        ''' </summary>
        Public ReadOnly Property Num_Quali() As AggregateParameter
            Get
                If _Num_Quali_W Is Nothing Then
                    _Num_Quali_W = TearOff.Num_Quali
                End If
                Return _Num_Quali_W
            End Get
        End Property

        Public ReadOnly Property CodPes_Quali() As AggregateParameter
            Get
                If _CodPes_Quali_W Is Nothing Then
                    _CodPes_Quali_W = TearOff.CodPes_Quali
                End If
                Return _CodPes_Quali_W
            End Get
        End Property

        Public ReadOnly Property Emp_Quali() As AggregateParameter
            Get
                If _Emp_Quali_W Is Nothing Then
                    _Emp_Quali_W = TearOff.Emp_Quali
                End If
                Return _Emp_Quali_W
            End Get
        End Property

        Public ReadOnly Property NumQuest_Quali() As AggregateParameter
            Get
                If _NumQuest_Quali_W Is Nothing Then
                    _NumQuest_Quali_W = TearOff.NumQuest_Quali
                End If
                Return _NumQuest_Quali_W
            End Get
        End Property

        Public ReadOnly Property Status_Quali() As AggregateParameter
            Get
                If _Status_Quali_W Is Nothing Then
                    _Status_Quali_W = TearOff.Status_Quali
                End If
                Return _Status_Quali_W
            End Get
        End Property

        Public ReadOnly Property DataQuali_Quali() As AggregateParameter
            Get
                If _DataQuali_Quali_W Is Nothing Then
                    _DataQuali_Quali_W = TearOff.DataQuali_Quali
                End If
                Return _DataQuali_Quali_W
            End Get
        End Property

        Public ReadOnly Property UsrQuali_Quali() As AggregateParameter
            Get
                If _UsrQuali_Quali_W Is Nothing Then
                    _UsrQuali_Quali_W = TearOff.UsrQuali_Quali
                End If
                Return _UsrQuali_Quali_W
            End Get
        End Property

        Public ReadOnly Property DataDesQuali_Quali() As AggregateParameter
            Get
                If _DataDesQuali_Quali_W Is Nothing Then
                    _DataDesQuali_Quali_W = TearOff.DataDesQuali_Quali
                End If
                Return _DataDesQuali_Quali_W
            End Get
        End Property

        Public ReadOnly Property UsrDesQuali_Quali() As AggregateParameter
            Get
                If _UsrDesQuali_Quali_W Is Nothing Then
                    _UsrDesQuali_Quali_W = TearOff.UsrDesQuali_Quali
                End If
                Return _UsrDesQuali_Quali_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Quali() As AggregateParameter
            Get
                If _Anexos_Quali_W Is Nothing Then
                    _Anexos_Quali_W = TearOff.Anexos_Quali
                End If
                Return _Anexos_Quali_W
            End Get
        End Property

        Private _Num_Quali_W As AggregateParameter = Nothing
        Private _CodPes_Quali_W As AggregateParameter = Nothing
        Private _Emp_Quali_W As AggregateParameter = Nothing
        Private _NumQuest_Quali_W As AggregateParameter = Nothing
        Private _Status_Quali_W As AggregateParameter = Nothing
        Private _DataQuali_Quali_W As AggregateParameter = Nothing
        Private _UsrQuali_Quali_W As AggregateParameter = Nothing
        Private _DataDesQuali_Quali_W As AggregateParameter = Nothing
        Private _UsrDesQuali_Quali_W As AggregateParameter = Nothing
        Private _Anexos_Quali_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and calls FlushAggregateParameters. As with WhereClauseReset, both
        ''' steps are needed so that the next read registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_Quali_W = Nothing
            _CodPes_Quali_W = Nothing
            _Emp_Quali_W = Nothing
            _NumQuest_Quali_W = Nothing
            _Status_Quali_W = Nothing
            _DataQuali_Quali_W = Nothing
            _UsrQuali_Quali_W = Nothing
            _DataDesQuali_Quali_W = Nothing
            _UsrDesQuali_Quali_W = Nothing
            _Anexos_Quali_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy and builds join conditions on it. Conditions
    ''' live in the JoinParameter's JoinConditions dictionary, and every route here checks for an
    ''' existing key before adding. One column therefore gets at most one condition per join through
    ''' these members.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)

            Me._joinparameter = JParameter

        End Sub

        ''' <summary>
        ''' Created on first read. It works directly on the wrapped JoinParameter, not on this
        ''' clause.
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
        ''' For each column, returns the existing condition when JoinConditions already holds the
        ''' column's name. Otherwise it creates an Equal condition with the column's parameter and
        ''' the literal table name QualificaFornecedor, and adds it. Unlike the where tear-off,
        ''' repeated reads do not add duplicates.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Quali() As JoinCondition
                Get

                    Dim where As JoinCondition

                    ' This check uses the bare column name, the same string AddJoinCondition below
                    ' builds when no FromJoinClause is given.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_Quali) Then
                        Return Me._clause.JoinConditions(ColumnNames.Num_Quali)

                    Else

                        where = New JoinCondition(ColumnNames.Num_Quali, Parameters.Num_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificaFornecedor")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property CodPes_Quali() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_Quali) Then
                        Return Me._clause.JoinConditions(ColumnNames.CodPes_Quali)

                    Else

                        where = New JoinCondition(ColumnNames.CodPes_Quali, Parameters.CodPes_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificaFornecedor")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property Emp_Quali() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Emp_Quali) Then
                        Return Me._clause.JoinConditions(ColumnNames.Emp_Quali)

                    Else

                        where = New JoinCondition(ColumnNames.Emp_Quali, Parameters.Emp_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificaFornecedor")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property NumQuest_Quali() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumQuest_Quali) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumQuest_Quali)

                    Else

                        where = New JoinCondition(ColumnNames.NumQuest_Quali, Parameters.NumQuest_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificaFornecedor")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property Status_Quali() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_Quali) Then
                        Return Me._clause.JoinConditions(ColumnNames.Status_Quali)

                    Else

                        where = New JoinCondition(ColumnNames.Status_Quali, Parameters.Status_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificaFornecedor")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property DataQuali_Quali() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataQuali_Quali) Then
                        Return Me._clause.JoinConditions(ColumnNames.DataQuali_Quali)

                    Else

                        where = New JoinCondition(ColumnNames.DataQuali_Quali, Parameters.DataQuali_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificaFornecedor")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property UsrQuali_Quali() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrQuali_Quali) Then
                        Return Me._clause.JoinConditions(ColumnNames.UsrQuali_Quali)

                    Else

                        where = New JoinCondition(ColumnNames.UsrQuali_Quali, Parameters.UsrQuali_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificaFornecedor")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property DataDesQuali_Quali() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataDesQuali_Quali) Then
                        Return Me._clause.JoinConditions(ColumnNames.DataDesQuali_Quali)

                    Else

                        where = New JoinCondition(ColumnNames.DataDesQuali_Quali, Parameters.DataDesQuali_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificaFornecedor")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property UsrDesQuali_Quali() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrDesQuali_Quali) Then
                        Return Me._clause.JoinConditions(ColumnNames.UsrDesQuali_Quali)

                    Else

                        where = New JoinCondition(ColumnNames.UsrDesQuali_Quali, Parameters.UsrDesQuali_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificaFornecedor")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Public ReadOnly Property Anexos_Quali() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Quali) Then
                        Return Me._clause.JoinConditions(ColumnNames.Anexos_Quali)

                    Else

                        where = New JoinCondition(ColumnNames.Anexos_Quali, Parameters.Anexos_Quali, "", WhereParameter.Operand.Equal, False, Nothing, "QualificaFornecedor")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If

                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Adds a second cache on top of the dictionary check, holding the condition object for
        ''' this JoinClause instance. JoinsProxy makes a new JoinClause on every indexer call, so
        ''' this cache lasts only as long as the caller keeps that instance. The dictionary check
        ''' still prevents duplicates across instances.
        ''' </summary>
        Public ReadOnly Property Num_Quali() As JoinCondition
            Get
                If _Num_Quali_J Is Nothing Then
                    _Num_Quali_J = TearOff.Num_Quali
                End If
                Return _Num_Quali_J
            End Get
        End Property
        Public ReadOnly Property CodPes_Quali() As JoinCondition
            Get
                If _CodPes_Quali_J Is Nothing Then
                    _CodPes_Quali_J = TearOff.CodPes_Quali
                End If
                Return _CodPes_Quali_J
            End Get
        End Property
        Public ReadOnly Property Emp_Quali() As JoinCondition
            Get
                If _Emp_Quali_J Is Nothing Then
                    _Emp_Quali_J = TearOff.Emp_Quali
                End If
                Return _Emp_Quali_J
            End Get
        End Property
        Public ReadOnly Property NumQuest_Quali() As JoinCondition
            Get
                If _NumQuest_Quali_J Is Nothing Then
                    _NumQuest_Quali_J = TearOff.NumQuest_Quali
                End If
                Return _NumQuest_Quali_J
            End Get
        End Property
        Public ReadOnly Property Status_Quali() As JoinCondition
            Get
                If _Status_Quali_J Is Nothing Then
                    _Status_Quali_J = TearOff.Status_Quali
                End If
                Return _Status_Quali_J
            End Get
        End Property
        Public ReadOnly Property DataQuali_Quali() As JoinCondition
            Get
                If _DataQuali_Quali_J Is Nothing Then
                    _DataQuali_Quali_J = TearOff.DataQuali_Quali
                End If
                Return _DataQuali_Quali_J
            End Get
        End Property
        Public ReadOnly Property UsrQuali_Quali() As JoinCondition
            Get
                If _UsrQuali_Quali_J Is Nothing Then
                    _UsrQuali_Quali_J = TearOff.UsrQuali_Quali
                End If
                Return _UsrQuali_Quali_J
            End Get
        End Property
        Public ReadOnly Property DataDesQuali_Quali() As JoinCondition
            Get
                If _DataDesQuali_Quali_J Is Nothing Then
                    _DataDesQuali_Quali_J = TearOff.DataDesQuali_Quali
                End If
                Return _DataDesQuali_Quali_J
            End Get
        End Property
        Public ReadOnly Property UsrDesQuali_Quali() As JoinCondition
            Get
                If _UsrDesQuali_Quali_J Is Nothing Then
                    _UsrDesQuali_Quali_J = TearOff.UsrDesQuali_Quali
                End If
                Return _UsrDesQuali_Quali_J
            End Get
        End Property
        Public ReadOnly Property Anexos_Quali() As JoinCondition
            Get
                If _Anexos_Quali_J Is Nothing Then
                    _Anexos_Quali_J = TearOff.Anexos_Quali
                End If
                Return _Anexos_Quali_J
            End Get
        End Property

        ''' <summary>
        ''' Cached conditions, one per column. ClearJoinConditions sets them all back to Nothing.
        ''' </summary>
        Private _Num_Quali_J As JoinCondition = Nothing
        Private _CodPes_Quali_J As JoinCondition = Nothing
        Private _Emp_Quali_J As JoinCondition = Nothing
        Private _NumQuest_Quali_J As JoinCondition = Nothing
        Private _Status_Quali_J As JoinCondition = Nothing
        Private _DataQuali_Quali_J As JoinCondition = Nothing
        Private _UsrQuali_Quali_J As JoinCondition = Nothing
        Private _DataDesQuali_Quali_J As JoinCondition = Nothing
        Private _UsrDesQuali_Quali_J As JoinCondition = Nothing
        Private _Anexos_Quali_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Both result-column methods only forward to the wrapped JoinParameter; this class keeps
        ''' no column list of its own.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and every cached condition here. Clearing only the
        ''' dictionary would leave cached conditions that the typed properties keep returning even
        ''' though they are no longer part of the join. The method is Protected, so only derived
        ''' classes can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_Quali_J = Nothing
            Me._CodPes_Quali_J = Nothing
            Me._Emp_Quali_J = Nothing
            Me._NumQuest_Quali_J = Nothing
            Me._Status_Quali_J = Nothing
            Me._DataQuali_Quali_J = Nothing
            Me._UsrQuali_Quali_J = Nothing
            Me._DataDesQuali_Quali_J = Nothing
            Me._UsrDesQuali_Quali_J = Nothing
            Me._Anexos_Quali_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                                         ByVal ColumnParameter As UAUADODB.Parameter, _
                                         Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim cond As JoinCondition
            Dim ColName As String

            ' Both branches read ColumnParameter.Name, so ColumnParameter must not be Nothing.
            If FromJoinClause Is Nothing Then
                ColName = ColumnParameter.Name.Replace("@", "")

            Else
                ColName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(ColName) Then
                cond = Me._joinparameter.JoinConditions(ColName)

            Else
                ' The table name is passed as Nothing here, unlike the typed tear-off properties,
                ' which pass QualificaFornecedor.
                cond = New JoinCondition(ColName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(cond)
            End If

            Return cond

        End Function

    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing when no join with that alias has been added. Otherwise it wraps the
        ''' stored JoinParameter in a new JoinClause on each call, so per-clause caches are not
        ''' shared between calls.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Validation entry point for AddNew, Insert and Alter, all of which delegate to
    ''' ValidaDadosNotNull. Throw with no argument passes any exception on with its original stack
    ''' trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objQualificaFornecedorInfo As QualificaFornecedorInfo)
        Try

            ValidaDadosNotNull(objQualificaFornecedorInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodPes_Quali As Integer, ByVal Emp_Quali As Short, ByVal Num_Quali As Integer)
        Try

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objQualificaFornecedorInfo As QualificaFornecedorInfo)

        Dim strMessage As String = ""

        Try
            If strMessage <> "" Then
                Throw New ExceptionValoresInvalidos("", strMessage)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Writes the info object's values into a row. With an empty recordset a new row is always
    ''' added. Otherwise the key is looked up and a new row is added only if it is not found; if it
    ''' is found, that row is overwritten in place.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objQualificaFornecedorInfo As QualificaFornecedorInfo)

        Try

            ValidaDados(objQualificaFornecedorInfo)

            If MyBase.RowCount = 0 Then

                MyBase.AddNew()

            Else

                ' Uses the key values in the info object. The EOF test below tells a found row
                ' apart from a missing one.
                MyBase.FindByPrimaryKey(objQualificaFornecedorInfo)

                ' When the lookup finds a row, no new row is added and the assignments below
                ' update that row.
                If CType(Me.DefaultView, RecordsetClass).EOF Then

                    ' Se Registro não exite poderá ser inserido
                    MyBase.AddNew()

                End If

            End If

            ' The three key columns are written without a null check. Every other column copies
            ' its null state, so a null in the info object nulls the row's column instead of
            ' writing a default value.
            Me.Num_Quali = objQualificaFornecedorInfo.Num_Quali
            Me.CodPes_Quali = objQualificaFornecedorInfo.CodPes_Quali
            Me.Emp_Quali = objQualificaFornecedorInfo.Emp_Quali

            ' The info object's ColumnNames() provides the name used both for its own null test
            ' and for SetColumnNull on this row.
            If objQualificaFornecedorInfo.IsColumnNull(objQualificaFornecedorInfo.ColumnNames().NumQuest_Quali) Then
                MyBase.SetColumnNull(objQualificaFornecedorInfo.ColumnNames().NumQuest_Quali)
            Else
                Me.NumQuest_Quali = objQualificaFornecedorInfo.NumQuest_Quali
            End If

            If objQualificaFornecedorInfo.IsColumnNull(objQualificaFornecedorInfo.ColumnNames().Status_Quali) Then
                MyBase.SetColumnNull(objQualificaFornecedorInfo.ColumnNames().Status_Quali)
            Else
                Me.Status_Quali = objQualificaFornecedorInfo.Status_Quali
            End If

            If objQualificaFornecedorInfo.IsColumnNull(objQualificaFornecedorInfo.ColumnNames().DataQuali_Quali) Then
                MyBase.SetColumnNull(objQualificaFornecedorInfo.ColumnNames().DataQuali_Quali)
            Else
                Me.DataQuali_Quali = objQualificaFornecedorInfo.DataQuali_Quali
            End If

            If objQualificaFornecedorInfo.IsColumnNull(objQualificaFornecedorInfo.ColumnNames().UsrQuali_Quali) Then
                MyBase.SetColumnNull(objQualificaFornecedorInfo.ColumnNames().UsrQuali_Quali)
            Else
                Me.UsrQuali_Quali = objQualificaFornecedorInfo.UsrQuali_Quali
            End If

            If objQualificaFornecedorInfo.IsColumnNull(objQualificaFornecedorInfo.ColumnNames().DataDesQuali_Quali) Then
                MyBase.SetColumnNull(objQualificaFornecedorInfo.ColumnNames().DataDesQuali_Quali)
            Else
                Me.DataDesQuali_Quali = objQualificaFornecedorInfo.DataDesQuali_Quali
            End If

            If objQualificaFornecedorInfo.IsColumnNull(objQualificaFornecedorInfo.ColumnNames().UsrDesQuali_Quali) Then
                MyBase.SetColumnNull(objQualificaFornecedorInfo.ColumnNames().UsrDesQuali_Quali)
            Else
                Me.UsrDesQuali_Quali = objQualificaFornecedorInfo.UsrDesQuali_Quali
            End If

            If objQualificaFornecedorInfo.IsColumnNull(objQualificaFornecedorInfo.ColumnNames().Anexos_Quali) Then
                MyBase.SetColumnNull(objQualificaFornecedorInfo.ColumnNames().Anexos_Quali)
            Else
                Me.Anexos_Quali = objQualificaFornecedorInfo.Anexos_Quali
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the info object to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objQualificaFornecedorInfo As QualificaFornecedorInfo)

        Try

            ValidaDados(objQualificaFornecedorInfo)

            MyBase.Insert(objQualificaFornecedorInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same validation as Insert, then calls the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objQualificaFornecedorInfo As QualificaFornecedorInfo)

        Try

            ValidaDados(objQualificaFornecedorInfo)

            MyBase.Alter(objQualificaFornecedorInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Key-only delete. It builds an info object carrying just the three key values and passes it
    ''' to Delete(info); the other fields keep their defaults.
    ''' </summary>
    Public Sub Delete(ByVal CodPes_Quali As Integer, ByVal Emp_Quali As Short, ByVal Num_Quali As Integer)

        Try

            ValidaDELETE(CodPes_Quali, Emp_Quali, Num_Quali)

            Dim objQualificaFornecedorInfo As New QualificaFornecedorInfo

            objQualificaFornecedorInfo.CodPes_Quali = CodPes_Quali

            objQualificaFornecedorInfo.Emp_Quali = Emp_Quali

            objQualificaFornecedorInfo.Num_Quali = Num_Quali

            Delete(objQualificaFornecedorInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base Delete, removes the same key from the loaded recordset so the local rows
    ''' match. An empty recordset stops there. Otherwise the cursor position and filter are saved,
    ''' the row is found by key, deleted and accepted if present, and then the saved state is
    ''' restored. A key that is not among the loaded rows is simply skipped.
    ''' </summary>
    Public Sub Delete(ByVal objQualificaFornecedorInfo As QualificaFornecedorInfo)

        Dim objQualificaFornecedor As New QualificaFornecedor

        Try

            ValidaDELETE(objQualificaFornecedorInfo.CodPes_Quali, objQualificaFornecedorInfo.Emp_Quali, objQualificaFornecedorInfo.Num_Quali)

            MyBase.Delete(objQualificaFornecedorInfo)

            ' With no rows loaded there is nothing to remove locally. Exiting here also avoids
            ' saving and restoring a position on an empty recordset.
            If Me.RowCount = 0 Then
                Exit Sub
            End If

            MyBase.ArmazenarPosicaoEFiltro()

            ' A fresh info object holding only the key, so the lookup depends on nothing except
            ' the three key values.
            Dim objQualificaFornecedorInfo2 As New QualificaFornecedorInfo

            objQualificaFornecedorInfo2.CodPes_Quali = objQualificaFornecedorInfo.CodPes_Quali

            objQualificaFornecedorInfo2.Emp_Quali = objQualificaFornecedorInfo.Emp_Quali

            objQualificaFornecedorInfo2.Num_Quali = objQualificaFornecedorInfo.Num_Quali

            MyBase.FindByPrimaryKey(objQualificaFornecedorInfo2)

            ' EOF means the key is not among the loaded rows. Only the current row is deleted and
            ' accepted, so other pending changes in the recordset are left as they are.
            If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If

            ' Paired with ArmazenarPosicaoEFiltro above; every path that gets past the RowCount
            ' check calls both.
            MyBase.RestaurarPosicaoFiltro()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As QualificaFornecedorInfo

        Dim objInfo As QualificaFornecedorInfo

        objInfo = New QualificaFornecedorInfo

        ' EOF or BOF means the recordset has no current row. In that case a new info
        ' object is returned with default values and no fields copied.
        If Not (CType(Me.DefaultView, RecordsetClass).EOF OrElse CType(Me.DefaultView, RecordsetClass).BOF) Then

            ' The key columns are copied without a null check. The other columns are copied only
            ' when they are not null, so a null column leaves the info object's own default in
            ' place rather than whatever the typed getter would return.
            objInfo.Num_Quali = Me.Num_Quali

            objInfo.CodPes_Quali = Me.CodPes_Quali

            objInfo.Emp_Quali = Me.Emp_Quali

            If Not MyBase.IsColumnNull(ColumnNames.NumQuest_Quali) Then
                objInfo.NumQuest_Quali = Me.NumQuest_Quali
            End If

            If Not MyBase.IsColumnNull(ColumnNames.Status_Quali) Then
                objInfo.Status_Quali = Me.Status_Quali
            End If

            If Not MyBase.IsColumnNull(ColumnNames.DataQuali_Quali) Then
                objInfo.DataQuali_Quali = Me.DataQuali_Quali
            End If

            If Not MyBase.IsColumnNull(ColumnNames.UsrQuali_Quali) Then
                objInfo.UsrQuali_Quali = Me.UsrQuali_Quali
            End If

            If Not MyBase.IsColumnNull(ColumnNames.DataDesQuali_Quali) Then
                objInfo.DataDesQuali_Quali = Me.DataDesQuali_Quali
            End If

            If Not MyBase.IsColumnNull(ColumnNames.UsrDesQuali_Quali) Then
                objInfo.UsrDesQuali_Quali = Me.UsrDesQuali_Quali
            End If

            If Not MyBase.IsColumnNull(ColumnNames.Anexos_Quali) Then
                objInfo.Anexos_Quali = Me.Anexos_Quali
            End If

            Return objInfo
        Else
            Return objInfo
        End If

    End Function

End Class
