' Maps rows of the VendaDistratoParc table onto a SqlClientEntity, whose loaded recordset holds
' the rows while typed and string properties read and write the current row through the base field
' helpers, keyed by the ColumnNames constants. The constructor sets QuerySource, and every SQL
' text built here takes its table name from it. The insert, update and delete commands all get
' their parameters from the Parameters factory class. Those commands, and the methods that take an
' info object, treat the six columns listed by GetPrimaryKeyFields as the row key. Where,
' Aggregate and Joins lazily create builder objects that register conditions on the shared Query,
' and their reset methods clear both their own caches and that Query.
#Region "Usings"
Imports System.Data.SqlTypes
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

#End Region

#Region "Namespace"
''' <summary>
''' Declared MustInherit, so it is used through a derived type; the Delete overload that takes an
''' info object creates a VendaDistratoParc, which is that concrete entity.
''' </summary>
Public MustInherit Class _VendaDistratoParc
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot, together with the
    ''' column name, to GetField, so the slot and the name must name the same column.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' Sets the table name once. LoadAll, LoadByPrimaryKey, the insert and delete command
        ' texts, and the Where tear-offs that register conditions all read QuerySource, so this
        ' must run before any of them.
        Me.QuerySource = "VendaDistratoParc"
    End Sub

    ''' <summary>
    ''' Adds no behaviour of its own. It overrides AddNew but passes straight through to the base,
    ''' and the Overloads AddNew that takes an info object below calls MyBase.AddNew directly rather
    ''' than this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

#Region "LoadAll"

    ''' <summary>
    ''' Loads every row and column of the table into this entity, replacing whatever the base
    ''' recordset held before, as far as LoadFromSql does.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
        ' No parameters are declared, so the command text is plain SQL with nothing bound and the
        ' dictionary passed along is Nothing.
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "LoadByPrimaryKey"

    ''' <summary>
    ''' Loads at most the rows matching all six key values. The arguments arrive in alphabetical
    ''' order, but the dictionary below is filled in column order, starting with Empresa_vdp and
    ''' Obra_vdp.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_vdp As Short, ByVal NumTipoVal_vdp As Byte, ByVal NumVdd_vdp As Int32, ByVal NumVend_vdp As Int32, ByVal NumVhist_vdp As Int32, ByVal Obra_vdp As String) As Boolean

        ' The same ListDictionary is used twice. It is turned into declaration text here and then
        ' handed to LoadFromSql, so the two stay in step.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""


        ' Keys are fresh Parameter objects from the Parameters class, which carry the @ name and
        ' SQL type, and each value is the matching argument. For example, Empresa_vdp = 1 is
        ' stored under the @Empresa_vdp parameter.
        parameters.Add(_VendaDistratoParc.Parameters.Empresa_vdp, Empresa_vdp)

        parameters.Add(_VendaDistratoParc.Parameters.Obra_vdp, Obra_vdp)

        parameters.Add(_VendaDistratoParc.Parameters.NumVend_vdp, NumVend_vdp)

        parameters.Add(_VendaDistratoParc.Parameters.NumVhist_vdp, NumVhist_vdp)

        parameters.Add(_VendaDistratoParc.Parameters.NumTipoVal_vdp, NumTipoVal_vdp)

        parameters.Add(_VendaDistratoParc.Parameters.NumVdd_vdp, NumVdd_vdp)


        ' Turns the six key parameters and their values into text that is placed ahead of the
        ' SELECT, so one command text carries both the declarations and the query.
        Dim declareParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)


        ' At this point wherePrimaryKey is still the empty string, so this appends only "SELECT *
        ' FROM [VendaDistratoParc] WHERE ". The key condition is appended afterwards, in the
        ' return statement.
        declareParameters += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        ' The key condition comes from the base class, which has its own GetWherePrimaryKey and
        ' relies on the field list returned by GetPrimaryKeyFields.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' Concatenates the declarations, the SELECT … WHERE prefix and the base key condition into
        ' one statement. Reordering these steps so the key text is appended before it is fetched
        ' would leave the WHERE with nothing after it.
        Return Me.LoadFromSql(declareParameters & wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "ColumnNamesCOM"

    ''' <summary>
    ''' Cache for the COM-facing names object. It is created on the first ColumnNamesCOM call and
    ''' then reused for the life of the entity.
    ''' </summary>
    Private avi As VendaDistratoParcColumnNames = Nothing
    ''' <summary>
    ''' Always returns the same instance once it has been created, so COM callers can keep the
    ''' reference without getting a new object on each call.
    ''' </summary>
    Public Function ColumnNamesCOM() As VendaDistratoParcColumnNames
        If avi Is Nothing Then
            avi = New VendaDistratoParcColumnNames()
        End If
        Return avi
    End Function

#End Region

#Region "VendaDistratoParcColumnNames"

    ''' <summary>
    ''' Exposes the column-name constants as read-only properties for COM clients, since the
    ''' ColumnNames class itself is marked ComVisible(False). Each property simply returns the
    ''' constant with the same name.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class VendaDistratoParcColumnNames

        Public ReadOnly Property Empresa_vdp() As String
            Get
                Return ColumnNames.Empresa_vdp
            End Get
        End Property
        Public ReadOnly Property Obra_vdp() As String
            Get
                Return ColumnNames.Obra_vdp
            End Get
        End Property
        Public ReadOnly Property NumVend_vdp() As String
            Get
                Return ColumnNames.NumVend_vdp
            End Get
        End Property
        Public ReadOnly Property NumVhist_vdp() As String
            Get
                Return ColumnNames.NumVhist_vdp
            End Get
        End Property
        Public ReadOnly Property NumTipoVal_vdp() As String
            Get
                Return ColumnNames.NumTipoVal_vdp
            End Get
        End Property
        Public ReadOnly Property ValRec_vdp() As String
            Get
                Return ColumnNames.ValRec_vdp
            End Get
        End Property
        Public ReadOnly Property ValRecCorrig_vdp() As String
            Get
                Return ColumnNames.ValRecCorrig_vdp
            End Get
        End Property
        Public ReadOnly Property StatusDev_vdp() As String
            Get
                Return ColumnNames.StatusDev_vdp
            End Get
        End Property
        Public ReadOnly Property NumVdd_vdp() As String
            Get
                Return ColumnNames.NumVdd_vdp
            End Get
        End Property
    End Class

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' These constants are the single source for column names. The typed properties, the string
    ''' properties' null checks, and the Where and Aggregate tear-offs all pass them along, so
    ''' renaming a column means changing it here.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Empresa_vdp As String = "Empresa_vdp"
        Public Const Obra_vdp As String = "Obra_vdp"
        Public Const NumVend_vdp As String = "NumVend_vdp"
        Public Const NumVhist_vdp As String = "NumVhist_vdp"
        Public Const NumTipoVal_vdp As String = "NumTipoVal_vdp"
        Public Const ValRec_vdp As String = "ValRec_vdp"
        Public Const ValRecCorrig_vdp As String = "ValRecCorrig_vdp"
        Public Const StatusDev_vdp As String = "StatusDev_vdp"
        Public Const NumVdd_vdp As String = "NumVdd_vdp"

    End Class

#End Region

#Region "MyFields"

    ''' <summary>
    ''' Private holder with one UAUADODB.Field property per column. Only the accessors below touch
    ''' it, and always through GetField, alongside the column name.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_vdp As UAUADODB.Field
        Public Property Obra_vdp As UAUADODB.Field
        Public Property NumVend_vdp As UAUADODB.Field
        Public Property NumVhist_vdp As UAUADODB.Field
        Public Property NumTipoVal_vdp As UAUADODB.Field
        Public Property ValRec_vdp As UAUADODB.Field
        Public Property ValRecCorrig_vdp As UAUADODB.Field
        Public Property StatusDev_vdp As UAUADODB.Field
        Public Property NumVdd_vdp As UAUADODB.Field

    End Class

#End Region

#Region "Properties"


    ''' <summary>
    ''' Reads and writes the current row's column as a Short through the base helpers. Null handling
    ''' happens inside the base GetShort, so callers that need to tell null apart should use
    ''' s_Empresa_vdp.
    ''' </summary>
    Public Overridable Property Empresa_vdp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vdp, ColumnNames.Empresa_vdp))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_vdp, ColumnNames.Empresa_vdp), Value)
        End Set
    End Property


    ''' <summary>
    ''' Obra_vdp is the only String key column, and it is also the only field that
    ''' ValidaDadosNotNull checks for Nothing.
    ''' </summary>
    Public Overridable Property Obra_vdp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_vdp, ColumnNames.Obra_vdp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_vdp, ColumnNames.Obra_vdp), Value)
        End Set
    End Property


    Public Overridable Property NumVend_vdp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_vdp, ColumnNames.NumVend_vdp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVend_vdp, ColumnNames.NumVend_vdp), Value)
        End Set
    End Property


    Public Overridable Property NumVhist_vdp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVhist_vdp, ColumnNames.NumVhist_vdp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVhist_vdp, ColumnNames.NumVhist_vdp), Value)
        End Set
    End Property


    ''' <summary>
    ''' The Byte type matches the TinyInt parameter built for this column in the Parameters class,
    ''' so values run from 0 to 255.
    ''' </summary>
    Public Overridable Property NumTipoVal_vdp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumTipoVal_vdp, ColumnNames.NumTipoVal_vdp))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumTipoVal_vdp, ColumnNames.NumTipoVal_vdp), Value)
        End Set
    End Property


    ''' <summary>
    ''' The Double type here pairs with the parameter built from DataTypeEnum.adDouble with the
    ''' extra arguments 18 and 6, unlike the key columns, which use SqlDbType values.
    ''' </summary>
    Public Overridable Property ValRec_vdp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValRec_vdp, ColumnNames.ValRec_vdp))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValRec_vdp, ColumnNames.ValRec_vdp), Value)
        End Set
    End Property


    Public Overridable Property ValRecCorrig_vdp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValRecCorrig_vdp, ColumnNames.ValRecCorrig_vdp))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValRecCorrig_vdp, ColumnNames.ValRecCorrig_vdp), Value)
        End Set
    End Property


    ''' <summary>
    ''' StatusDev_vdp is a Byte column like NumTipoVal_vdp, but it is not part of the key, so AddNew
    ''' may overwrite it on an existing row.
    ''' </summary>
    Public Overridable Property StatusDev_vdp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.StatusDev_vdp, ColumnNames.StatusDev_vdp))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.StatusDev_vdp, ColumnNames.StatusDev_vdp), Value)
        End Set
    End Property


    Public Overridable Property NumVdd_vdp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVdd_vdp, ColumnNames.NumVdd_vdp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVdd_vdp, ColumnNames.NumVdd_vdp), Value)
        End Set
    End Property


#End Region

#Region "String Properties"



    ''' <summary>
    ''' The string form of each column maps database null to String.Empty and back, so a null column
    ''' can be read and cleared without using the typed property.
    ''' </summary>
    Public Overridable Property s_Empresa_vdp As String
        Get
            ' Checks for null first, because the typed getter would not report null; an empty
            ' string is the only null marker this property returns.
            If Me.IsColumnNull(ColumnNames.Empresa_vdp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vdp, ColumnNames.Empresa_vdp))
            End If
        End Get
        Set(ByVal Value As String)
            ' With VB's = operator, a Nothing value compares equal to String.Empty, so assigning
            ' either Nothing or "" sets the column to null.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_vdp)
            Else
                ' A non-empty text is parsed by the base SetShortAsString and then stored through
                ' the typed Empresa_vdp setter. Text that cannot be converted therefore fails in
                ' the base helper, not here.
                Me.Empresa_vdp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_Obra_vdp As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_vdp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vdp, ColumnNames.Obra_vdp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Obra_vdp)
            Else
                ' For the String column, the text still passes through SetStringAsString before
                ' the typed setter stores it, which keeps this property consistent with the
                ' numeric ones.
                Me.Obra_vdp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_NumVend_vdp As String
        Get
            If Me.IsColumnNull(ColumnNames.NumVend_vdp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_vdp, ColumnNames.NumVend_vdp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumVend_vdp)
            Else
                ' The parsed Int32 is assigned through NumVend_vdp, so any override of that typed
                ' property also applies to writes made through this string property.
                Me.NumVend_vdp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_NumVhist_vdp As String
        Get
            If Me.IsColumnNull(ColumnNames.NumVhist_vdp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVhist_vdp, ColumnNames.NumVhist_vdp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumVhist_vdp)
            Else
                Me.NumVhist_vdp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_NumTipoVal_vdp As String
        Get
            If Me.IsColumnNull(ColumnNames.NumTipoVal_vdp) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumTipoVal_vdp, ColumnNames.NumTipoVal_vdp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumTipoVal_vdp)
            Else
                Me.NumTipoVal_vdp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_ValRec_vdp As String
        Get
            If Me.IsColumnNull(ColumnNames.ValRec_vdp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValRec_vdp, ColumnNames.ValRec_vdp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ValRec_vdp)
            Else
                ' The Double parsing is done by SetDoubleAsString, so culture and number format
                ' rules come from the base class, not from this property.
                Me.ValRec_vdp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_ValRecCorrig_vdp As String
        Get
            If Me.IsColumnNull(ColumnNames.ValRecCorrig_vdp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValRecCorrig_vdp, ColumnNames.ValRecCorrig_vdp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ValRecCorrig_vdp)
            Else
                Me.ValRecCorrig_vdp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_StatusDev_vdp As String
        Get
            If Me.IsColumnNull(ColumnNames.StatusDev_vdp) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusDev_vdp, ColumnNames.StatusDev_vdp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.StatusDev_vdp)
            Else
                Me.StatusDev_vdp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_NumVdd_vdp As String
        Get
            If Me.IsColumnNull(ColumnNames.NumVdd_vdp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVdd_vdp, ColumnNames.NumVdd_vdp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumVdd_vdp)
            Else
                Me.NumVdd_vdp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created lazily on first use and kept for the life of the entity. Conditions added through it
    ''' go to this entity's Query until WhereClauseReset flushes them.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created lazily in the same way as Where. AggregateClauseReset both drops its cached
    ''' parameters and flushes the Query's aggregate list.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds a positional INSERT over all nine columns. The column list and the ? placeholders
    ''' both come from one walk over cmd.Parameters, so the n-th placeholder always lines up with
    ''' the n-th column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Dim campos As Text.StringBuilder = New Text.StringBuilder()
        Dim valores As Text.StringBuilder = New Text.StringBuilder()

        ' Fills the command with all nine parameters in CreateParameters order. Because that
        ' always adds nine, the StringBuilders below are never empty when the trailing comma is
        ' trimmed.
        Me.CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Column names come from parameter names with the @ stripped, for example
            ' "@ValRec_vdp" becomes "[ValRec_vdp],". This only works as long as each parameter
            ' name is "@" plus its exact column name.
            campos.Append("[" & p.Name.Replace("@", "") & "],")
            valores.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the final comma. With nine parameters the text becomes
        ' INSERT INTO [VendaDistratoParc] ([Empresa_vdp],…,[NumVdd_vdp]) VALUES
        ' (?,?,?,?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same nine parameters as the insert. The SET and WHERE text is produced by the base
    ''' GetSQLUpdate from that parameter collection, so CreateParameters must run before the text is
    ''' built.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Builds a DELETE that carries only the six key parameters, in column order, followed by the
    ''' base key condition. Non-key columns play no part in choosing the row to remove.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        Dim campos As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText


        ' The six Append calls must cover exactly the key columns named by GetPrimaryKeyFields,
        ' since the WHERE text from GetWherePrimaryKey is built from those names.
        cmd.Parameters.Append(_VendaDistratoParc.Parameters.Empresa_vdp)

        cmd.Parameters.Append(_VendaDistratoParc.Parameters.Obra_vdp)

        cmd.Parameters.Append(_VendaDistratoParc.Parameters.NumVend_vdp)

        cmd.Parameters.Append(_VendaDistratoParc.Parameters.NumVhist_vdp)

        cmd.Parameters.Append(_VendaDistratoParc.Parameters.NumTipoVal_vdp)

        cmd.Parameters.Append(_VendaDistratoParc.Parameters.NumVdd_vdp)


        ' The declaration text derived from the command's parameters becomes the start of
        ' CommandText, and the DELETE statement is appended after it.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' Puts QuerySource in brackets, then adds the key condition produced by the base class.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The single place that defines the order of all nine parameters for insert and update.
    ''' Changing the order here changes the INSERT column order and the parameter order used by
    ''' GetSQLUpdate.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_VendaDistratoParc.Parameters.Empresa_vdp)

        cmd.Parameters.Append(_VendaDistratoParc.Parameters.Obra_vdp)

        cmd.Parameters.Append(_VendaDistratoParc.Parameters.NumVend_vdp)

        cmd.Parameters.Append(_VendaDistratoParc.Parameters.NumVhist_vdp)

        cmd.Parameters.Append(_VendaDistratoParc.Parameters.NumTipoVal_vdp)

        cmd.Parameters.Append(_VendaDistratoParc.Parameters.ValRec_vdp)

        cmd.Parameters.Append(_VendaDistratoParc.Parameters.ValRecCorrig_vdp)

        cmd.Parameters.Append(_VendaDistratoParc.Parameters.StatusDev_vdp)

        cmd.Parameters.Append(_VendaDistratoParc.Parameters.NumVdd_vdp)

    End Sub

    ''' <summary>
    ''' Lists the six key columns in alphabetical order. The base key-condition builder depends on
    ''' this list, so it must match the parameters added in LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_vdp", "NumTipoVal_vdp", "NumVdd_vdp", "NumVend_vdp", "NumVhist_vdp", "Obra_vdp"}
    End Function

#Region "Indexer"

    ''' <summary>
    ''' Moves the cursor to the row at a zero-based position by rewinding and stepping forward.
    ''' An index of 0 or less stays on the first row. An index at or past RowCount steps
    ''' RowCount - 1 times, which leaves the cursor on the last row. For example, Index 2 with
    ''' 5 rows ends on the third row, and Index 7 ends on the fifth.
    ''' </summary>
    Public Sub Item(ByVal [Index] As Integer)
        ' With no rows loaded, RowCount is 0, so any Index of 0 or more enters this branch rather
        ' than the Index <= 0 branch.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()

            Dim i As Integer
            ' The bound RowCount - 2 gives RowCount - 1 MoveNext calls. With RowCount 0 the bound
            ' is -2, so after Rewind the loop body never runs.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()

            Dim i As Integer
            ' The bound Index - 1 gives exactly Index MoveNext calls from the first row. This
            ' branch is reached only for 1 <= Index < RowCount, so it never steps past the last
            ' row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Creates the proxy on first access and hands it to Query.SetJoins once. Later calls return
    ''' the same proxy, so joins registered through it stay attached to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#Region " Métodos Implementados "

    ''' <summary>
    ''' The single validation entry point used by AddNew, Insert and Alter. Any rule added to
    ''' ValidaDadosNotNull therefore applies to all three.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVendaDistratoParcInfo As VendaDistratoParcInfo)
        Try
            ValidaDadosNotNull(objVendaDistratoParcInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_vdp As Int16, _
              ByVal NumTipoVal_vdp As Byte, _
              ByVal NumVdd_vdp As Int32, _
              ByVal NumVend_vdp As Int32, _
              ByVal NumVhist_vdp As Int32, _
              ByVal Obra_vdp As String _
              )
    End Sub

    ''' <summary>
    ''' Collects the names of missing required fields into a comma-separated list and throws once
    ''' with the whole list, rather than failing at the first gap.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVendaDistratoParcInfo As VendaDistratoParcInfo)
        Dim strRequiredFields As String = ""

        Try

            ' Only Obra_vdp can be Nothing among the info fields, since the other eight are
            ' numeric value types; an empty string passes this check.
            If objVendaDistratoParcInfo.Obra_vdp Is Nothing Then
                strRequiredFields = strRequiredFields & "Obra_vdp,"
            End If

            If Not strRequiredFields = "" Then
                ' The second argument carries the field list with its trailing comma, for example
                ' "Obra_vdp,". Throw inside the Catch rethrows without resetting the stack trace.
                Throw New ExceptionValoresInvalidos("", strRequiredFields)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Acts as an upsert into the loaded recordset only. Either it reuses the row whose key matches
    ''' the info, or it appends a new row, and then it copies all nine values from the info onto the
    ''' current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVendaDistratoParcInfo As VendaDistratoParcInfo)
        Try

            ValidaDados(objVendaDistratoParcInfo)

            ' Not applies after the comparison, so this reads as RowCount <> 0. A search for an
            ' existing row is made only when rows are loaded.
            If Not RowCount = 0 Then

                Me.FindByPrimaryKey(objVendaDistratoParcInfo)

                ' If the key search leaves the view at EOF, no row matched and a new one is added.
                ' Otherwise the row the search stopped on stays current and is overwritten below,
                ' so adding the same key twice leaves one row.
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is nothing to match against, so a new row is always
                ' added without a search.
                MyBase.AddNew()
            End If

            ' The key fields are assigned as well, so on a new row the info object's key becomes
            ' the row key. On a matched row the same key values are simply written back.
            Me.Empresa_vdp = objVendaDistratoParcInfo.Empresa_vdp
            Me.Obra_vdp = objVendaDistratoParcInfo.Obra_vdp
            Me.NumVend_vdp = objVendaDistratoParcInfo.NumVend_vdp
            Me.NumVhist_vdp = objVendaDistratoParcInfo.NumVhist_vdp
            Me.NumTipoVal_vdp = objVendaDistratoParcInfo.NumTipoVal_vdp
            Me.ValRec_vdp = objVendaDistratoParcInfo.ValRec_vdp
            Me.ValRecCorrig_vdp = objVendaDistratoParcInfo.ValRecCorrig_vdp
            Me.StatusDev_vdp = objVendaDistratoParcInfo.StatusDev_vdp
            Me.NumVdd_vdp = objVendaDistratoParcInfo.NumVdd_vdp

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so an info object with Obra_vdp = Nothing never reaches the base Insert.
    ''' All persistence work is done by MyBase.Insert.
    ''' </summary>
    Public Sub Insert(ByVal objVendaDistratoParcInfo As VendaDistratoParcInfo)
        Try

            ValidaDados(objVendaDistratoParcInfo)

            MyBase.Insert(objVendaDistratoParcInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same shape as Insert. The same single required-field rule runs before the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objVendaDistratoParcInfo As VendaDistratoParcInfo)
        Try

            ValidaDados(objVendaDistratoParcInfo)

            MyBase.Alter(objVendaDistratoParcInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Convenience overload that packs the six key values into an info object and delegates to the
    ''' info-based Delete. Non-key fields in that info keep their default values.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_vdp As Int16, _
              ByVal NumTipoVal_vdp As Byte, _
              ByVal NumVdd_vdp As Int32, _
              ByVal NumVend_vdp As Int32, _
              ByVal NumVhist_vdp As Int32, _
              ByVal Obra_vdp As String _
              )

        Try

            ' The key arguments are handed to ValidaDELETE before the info object is built; the
            ' info-based Delete also calls ValidaDELETE, so the key values reach it twice on this
            ' path.
            ValidaDELETE(Empresa_vdp, NumTipoVal_vdp, NumVdd_vdp, NumVend_vdp, NumVhist_vdp, Obra_vdp)

            Dim info As VendaDistratoParcInfo = New VendaDistratoParcInfo()

            info.Empresa_vdp = Empresa_vdp
            info.Obra_vdp = Obra_vdp
            info.NumVend_vdp = NumVend_vdp
            info.NumVhist_vdp = NumVhist_vdp
            info.NumTipoVal_vdp = NumTipoVal_vdp
            info.NumVdd_vdp = NumVdd_vdp

            ' Calls the overload that takes a VendaDistratoParcInfo, which performs the base
            ' delete and then syncs the loaded rows.
            Delete(info)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Removes the row through the base Delete, then removes the matching row from the loaded
    ''' recordset so the in-memory view agrees with the result.
    ''' </summary>
    Public Sub Delete(ByVal objVendaDistratoParcInfo As VendaDistratoParcInfo)
        Dim entidade As VendaDistratoParc = New VendaDistratoParc()

        Try

            ValidaDELETE(objVendaDistratoParcInfo.Empresa_vdp, objVendaDistratoParcInfo.NumTipoVal_vdp, objVendaDistratoParcInfo.NumVdd_vdp, objVendaDistratoParcInfo.NumVend_vdp, objVendaDistratoParcInfo.NumVhist_vdp, objVendaDistratoParcInfo.Obra_vdp)

            ' The base delete happens first; if it throws, the local recordset is left untouched
            ' because the rethrow below skips the sync steps.
            MyBase.Delete(objVendaDistratoParcInfo)

            ' The local copy is synced only when rows are loaded; with RowCount 0 there is nothing
            ' to remove.
            If RowCount <> 0 Then

                ' Saves the cursor position and filter because FindByPrimaryKey below moves the
                ' cursor. They are restored after the local delete.
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh info object holding only the six key values is used for the search, so
                ' non-key values in the caller's object cannot affect the lookup.
                Dim info As New VendaDistratoParcInfo()

                info.Empresa_vdp = objVendaDistratoParcInfo.Empresa_vdp
                info.Obra_vdp = objVendaDistratoParcInfo.Obra_vdp
                info.NumVend_vdp = objVendaDistratoParcInfo.NumVend_vdp
                info.NumVhist_vdp = objVendaDistratoParcInfo.NumVhist_vdp
                info.NumTipoVal_vdp = objVendaDistratoParcInfo.NumTipoVal_vdp
                info.NumVdd_vdp = objVendaDistratoParcInfo.NumVdd_vdp

                Me.FindByPrimaryKey(info)

                ' Not being at EOF means a row matched the key and is now current. Only that row
                ' is deleted, and a key that was never loaded is simply skipped.
                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Uses the same adAffectCurrent scope as the delete above it, so only the
                    ' deleted current record is affected.
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs only on the RowCount <> 0 path that saved the state. If FindByPrimaryKey or
                ' the delete throws first, this restore is skipped.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When the view is at BOF or EOF, so
    ''' that there is no current row, the info is returned with default values.
    ''' </summary>
    Public Function GetInfoData() As VendaDistratoParcInfo

        Dim info As VendaDistratoParcInfo = New VendaDistratoParcInfo()

        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            info.Empresa_vdp = Me.Empresa_vdp
            info.Obra_vdp = Me.Obra_vdp
            info.NumVend_vdp = Me.NumVend_vdp
            info.NumVhist_vdp = Me.NumVhist_vdp
            info.NumTipoVal_vdp = Me.NumTipoVal_vdp
            info.ValRec_vdp = Me.ValRec_vdp
            info.ValRecCorrig_vdp = Me.ValRecCorrig_vdp
            info.StatusDev_vdp = Me.StatusDev_vdp
            info.NumVdd_vdp = Me.NumVdd_vdp

        End If

        Return info

    End Function

#End Region


#Region "WhereClause"
    ''' <summary>
    ''' Builds equality WHERE conditions on this entity's Query. The per-column properties cache one
    ''' parameter each, while TearOff creates and registers a new parameter on every access.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily and shared by all cached properties of this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Each property builds a new equality WhereParameter and registers it on every access.
        ''' Reading TearOff.ValRec_vdp twice therefore adds two conditions on that column, which
        ''' lets callers constrain the same column more than once.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_vdp() As WhereParameter
                Get
                    ' The condition uses the column name constant, a fresh parameter from the
                    ' Parameters class, and the Equal operand; callers can change it on the
                    ' returned object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vdp, Parameters.Empresa_vdp, WhereParameter.Operand.Equal)
                    ' Registers the condition under the entity's QuerySource table name, so it
                    ' applies to this table even when joins are added.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_vdp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vdp, Parameters.Obra_vdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_vdp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_vdp, Parameters.NumVend_vdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_vdp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVhist_vdp, Parameters.NumVhist_vdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTipoVal_vdp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTipoVal_vdp, Parameters.NumTipoVal_vdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRec_vdp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRec_vdp, Parameters.ValRec_vdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRecCorrig_vdp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecCorrig_vdp, Parameters.ValRecCorrig_vdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusDev_vdp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusDev_vdp, Parameters.StatusDev_vdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVdd_vdp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVdd_vdp, Parameters.NumVdd_vdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Caches the first tear-off result, so Where.Empresa_vdp returns the same condition each
        ''' time and registers only one. The cache holds until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_vdp() As WhereParameter
            Get
                If _Empresa_vdp_W Is Nothing Then
                    _Empresa_vdp_W = TearOff.Empresa_vdp
                End If
                Return _Empresa_vdp_W
            End Get
        End Property

        Public ReadOnly Property Obra_vdp() As WhereParameter
            Get
                If _Obra_vdp_W Is Nothing Then
                    _Obra_vdp_W = TearOff.Obra_vdp
                End If
                Return _Obra_vdp_W
            End Get
        End Property

        Public ReadOnly Property NumVend_vdp() As WhereParameter
            Get
                If _NumVend_vdp_W Is Nothing Then
                    _NumVend_vdp_W = TearOff.NumVend_vdp
                End If
                Return _NumVend_vdp_W
            End Get
        End Property

        Public ReadOnly Property NumVhist_vdp() As WhereParameter
            Get
                If _NumVhist_vdp_W Is Nothing Then
                    _NumVhist_vdp_W = TearOff.NumVhist_vdp
                End If
                Return _NumVhist_vdp_W
            End Get
        End Property

        Public ReadOnly Property NumTipoVal_vdp() As WhereParameter
            Get
                If _NumTipoVal_vdp_W Is Nothing Then
                    _NumTipoVal_vdp_W = TearOff.NumTipoVal_vdp
                End If
                Return _NumTipoVal_vdp_W
            End Get
        End Property

        Public ReadOnly Property ValRec_vdp() As WhereParameter
            Get
                If _ValRec_vdp_W Is Nothing Then
                    _ValRec_vdp_W = TearOff.ValRec_vdp
                End If
                Return _ValRec_vdp_W
            End Get
        End Property

        Public ReadOnly Property ValRecCorrig_vdp() As WhereParameter
            Get
                If _ValRecCorrig_vdp_W Is Nothing Then
                    _ValRecCorrig_vdp_W = TearOff.ValRecCorrig_vdp
                End If
                Return _ValRecCorrig_vdp_W
            End Get
        End Property

        Public ReadOnly Property StatusDev_vdp() As WhereParameter
            Get
                If _StatusDev_vdp_W Is Nothing Then
                    _StatusDev_vdp_W = TearOff.StatusDev_vdp
                End If
                Return _StatusDev_vdp_W
            End Get
        End Property

        Public ReadOnly Property NumVdd_vdp() As WhereParameter
            Get
                If _NumVdd_vdp_W Is Nothing Then
                    _NumVdd_vdp_W = TearOff.NumVdd_vdp
                End If
                Return _NumVdd_vdp_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. A slot set to Nothing means the next property read will
        ''' create and register a new condition.
        ''' </summary>
        Private _Empresa_vdp_W As WhereParameter = Nothing
        Private _Obra_vdp_W As WhereParameter = Nothing
        Private _NumVend_vdp_W As WhereParameter = Nothing
        Private _NumVhist_vdp_W As WhereParameter = Nothing
        Private _NumTipoVal_vdp_W As WhereParameter = Nothing
        Private _ValRec_vdp_W As WhereParameter = Nothing
        Private _ValRecCorrig_vdp_W As WhereParameter = Nothing
        Private _StatusDev_vdp_W As WhereParameter = Nothing
        Private _NumVdd_vdp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears all nine cached conditions and then flushes the Query's where parameters. Doing
        ''' only one of the two would leave either stale conditions in the query or cached objects
        ''' that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_vdp_W = Nothing
            _Obra_vdp_W = Nothing
            _NumVend_vdp_W = Nothing
            _NumVhist_vdp_W = Nothing
            _NumTipoVal_vdp_W = Nothing
            _ValRec_vdp_W = Nothing
            _ValRecCorrig_vdp_W = Nothing
            _StatusDev_vdp_W = Nothing
            _NumVdd_vdp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "AggregateClause"
    ''' <summary>
    ''' Follows the same pattern as WhereClause, but adds aggregate parameters with
    ''' AddAggregateParameter, which takes no table name.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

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

        ''' <summary>
        ''' Each property creates and registers a new AggregateParameter on every read, so repeated
        ''' tear-off reads add repeated aggregates on the same column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_vdp() As AggregateParameter
                Get
                    ' The parameter is built from the column constant and a fresh Parameters entry
                    ' and added to the Query before it is returned.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vdp, Parameters.Empresa_vdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_vdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vdp, Parameters.Obra_vdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_vdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_vdp, Parameters.NumVend_vdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_vdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVhist_vdp, Parameters.NumVhist_vdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTipoVal_vdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTipoVal_vdp, Parameters.NumTipoVal_vdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRec_vdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRec_vdp, Parameters.ValRec_vdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRecCorrig_vdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRecCorrig_vdp, Parameters.ValRecCorrig_vdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusDev_vdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusDev_vdp, Parameters.StatusDev_vdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVdd_vdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVdd_vdp, Parameters.NumVdd_vdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Caches the first aggregate for the column, so repeated reads return one registered
        ''' parameter until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_vdp() As AggregateParameter
            Get
                If _Empresa_vdp_W Is Nothing Then
                    _Empresa_vdp_W = TearOff.Empresa_vdp
                End If
                Return _Empresa_vdp_W
            End Get
        End Property

        Public ReadOnly Property Obra_vdp() As AggregateParameter
            Get
                If _Obra_vdp_W Is Nothing Then
                    _Obra_vdp_W = TearOff.Obra_vdp
                End If
                Return _Obra_vdp_W
            End Get
        End Property

        Public ReadOnly Property NumVend_vdp() As AggregateParameter
            Get
                If _NumVend_vdp_W Is Nothing Then
                    _NumVend_vdp_W = TearOff.NumVend_vdp
                End If
                Return _NumVend_vdp_W
            End Get
        End Property

        Public ReadOnly Property NumVhist_vdp() As AggregateParameter
            Get
                If _NumVhist_vdp_W Is Nothing Then
                    _NumVhist_vdp_W = TearOff.NumVhist_vdp
                End If
                Return _NumVhist_vdp_W
            End Get
        End Property

        Public ReadOnly Property NumTipoVal_vdp() As AggregateParameter
            Get
                If _NumTipoVal_vdp_W Is Nothing Then
                    _NumTipoVal_vdp_W = TearOff.NumTipoVal_vdp
                End If
                Return _NumTipoVal_vdp_W
            End Get
        End Property

        Public ReadOnly Property ValRec_vdp() As AggregateParameter
            Get
                If _ValRec_vdp_W Is Nothing Then
                    _ValRec_vdp_W = TearOff.ValRec_vdp
                End If
                Return _ValRec_vdp_W
            End Get
        End Property

        Public ReadOnly Property ValRecCorrig_vdp() As AggregateParameter
            Get
                If _ValRecCorrig_vdp_W Is Nothing Then
                    _ValRecCorrig_vdp_W = TearOff.ValRecCorrig_vdp
                End If
                Return _ValRecCorrig_vdp_W
            End Get
        End Property

        Public ReadOnly Property StatusDev_vdp() As AggregateParameter
            Get
                If _StatusDev_vdp_W Is Nothing Then
                    _StatusDev_vdp_W = TearOff.StatusDev_vdp
                End If
                Return _StatusDev_vdp_W
            End Get
        End Property

        Public ReadOnly Property NumVdd_vdp() As AggregateParameter
            Get
                If _NumVdd_vdp_W Is Nothing Then
                    _NumVdd_vdp_W = TearOff.NumVdd_vdp
                End If
                Return _NumVdd_vdp_W
            End Get
        End Property

        Private _Empresa_vdp_W As AggregateParameter = Nothing
        Private _Obra_vdp_W As AggregateParameter = Nothing
        Private _NumVend_vdp_W As AggregateParameter = Nothing
        Private _NumVhist_vdp_W As AggregateParameter = Nothing
        Private _NumTipoVal_vdp_W As AggregateParameter = Nothing
        Private _ValRec_vdp_W As AggregateParameter = Nothing
        Private _ValRecCorrig_vdp_W As AggregateParameter = Nothing
        Private _StatusDev_vdp_W As AggregateParameter = Nothing
        Private _NumVdd_vdp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the nine cache slots and flushes the Query's aggregate list; both are needed for
        ''' the clause to start from nothing.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_vdp_W = Nothing
            _Obra_vdp_W = Nothing
            _NumVend_vdp_W = Nothing
            _NumVhist_vdp_W = Nothing
            _NumTipoVal_vdp_W = Nothing
            _ValRec_vdp_W = Nothing
            _ValRecCorrig_vdp_W = Nothing
            _StatusDev_vdp_W = Nothing
            _NumVdd_vdp_W = Nothing
            ' Flushes the aggregates registered on the Query, including any added through TearOff
            ' that were never cached here.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter, the joined table under a given alias, and exposes its columns as
    ''' join conditions. Conditions live in that parameter's JoinConditions dictionary, so they
    ''' outlast this wrapper.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created lazily around the same JoinParameter, so tear-off lookups and additions act on
        ''' the shared dictionary.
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
        ''' Unlike the Where and Aggregate tear-offs, each property first looks up an existing
        ''' condition by column name. Reading the same column twice returns one condition, not a
        ''' duplicate.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_vdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is the bare column name, which is the same form AddJoinCondition
                    ' builds when no FromJoinClause is given, so both paths share one entry per
                    ' column.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_vdp") Then
                        where = Me._clause.JoinConditions("Empresa_vdp")
                    Else
                        ' A new condition uses the Equal operand and the literal table name
                        ' "VendaDistratoParc" as its last argument, whereas AddJoinCondition
                        ' passes Nothing there.
                        where = New JoinCondition("Empresa_vdp", Parameters.Empresa_vdp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_vdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obra_vdp") Then
                        where = Me._clause.JoinConditions("Obra_vdp")
                    Else
                        where = New JoinCondition("Obra_vdp", Parameters.Obra_vdp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_vdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumVend_vdp") Then
                        where = Me._clause.JoinConditions("NumVend_vdp")
                    Else
                        where = New JoinCondition("NumVend_vdp", Parameters.NumVend_vdp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_vdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumVhist_vdp") Then
                        where = Me._clause.JoinConditions("NumVhist_vdp")
                    Else
                        where = New JoinCondition("NumVhist_vdp", Parameters.NumVhist_vdp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTipoVal_vdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumTipoVal_vdp") Then
                        where = Me._clause.JoinConditions("NumTipoVal_vdp")
                    Else
                        where = New JoinCondition("NumTipoVal_vdp", Parameters.NumTipoVal_vdp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRec_vdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValRec_vdp") Then
                        where = Me._clause.JoinConditions("ValRec_vdp")
                    Else
                        where = New JoinCondition("ValRec_vdp", Parameters.ValRec_vdp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRecCorrig_vdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValRecCorrig_vdp") Then
                        where = Me._clause.JoinConditions("ValRecCorrig_vdp")
                    Else
                        where = New JoinCondition("ValRecCorrig_vdp", Parameters.ValRecCorrig_vdp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusDev_vdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("StatusDev_vdp") Then
                        where = Me._clause.JoinConditions("StatusDev_vdp")
                    Else
                        where = New JoinCondition("StatusDev_vdp", Parameters.StatusDev_vdp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVdd_vdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumVdd_vdp") Then
                        where = Me._clause.JoinConditions("NumVdd_vdp")
                    Else
                        where = New JoinCondition("NumVdd_vdp", Parameters.NumVdd_vdp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoParc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Caches the condition in this wrapper. Because JoinsProxy returns a new JoinClause on
        ''' each lookup, the cache only helps callers that keep the wrapper, while the dictionary
        ''' still prevents duplicates.
        ''' </summary>
        Public ReadOnly Property Empresa_vdp() As JoinCondition
            Get
                If _Empresa_vdp_J Is Nothing Then
                    _Empresa_vdp_J = TearOff.Empresa_vdp
                End If
                Return _Empresa_vdp_J
            End Get
        End Property

        Public ReadOnly Property Obra_vdp() As JoinCondition
            Get
                If _Obra_vdp_J Is Nothing Then
                    _Obra_vdp_J = TearOff.Obra_vdp
                End If
                Return _Obra_vdp_J
            End Get
        End Property

        Public ReadOnly Property NumVend_vdp() As JoinCondition
            Get
                If _NumVend_vdp_J Is Nothing Then
                    _NumVend_vdp_J = TearOff.NumVend_vdp
                End If
                Return _NumVend_vdp_J
            End Get
        End Property

        Public ReadOnly Property NumVhist_vdp() As JoinCondition
            Get
                If _NumVhist_vdp_J Is Nothing Then
                    _NumVhist_vdp_J = TearOff.NumVhist_vdp
                End If
                Return _NumVhist_vdp_J
            End Get
        End Property

        Public ReadOnly Property NumTipoVal_vdp() As JoinCondition
            Get
                If _NumTipoVal_vdp_J Is Nothing Then
                    _NumTipoVal_vdp_J = TearOff.NumTipoVal_vdp
                End If
                Return _NumTipoVal_vdp_J
            End Get
        End Property

        Public ReadOnly Property ValRec_vdp() As JoinCondition
            Get
                If _ValRec_vdp_J Is Nothing Then
                    _ValRec_vdp_J = TearOff.ValRec_vdp
                End If
                Return _ValRec_vdp_J
            End Get
        End Property

        Public ReadOnly Property ValRecCorrig_vdp() As JoinCondition
            Get
                If _ValRecCorrig_vdp_J Is Nothing Then
                    _ValRecCorrig_vdp_J = TearOff.ValRecCorrig_vdp
                End If
                Return _ValRecCorrig_vdp_J
            End Get
        End Property

        Public ReadOnly Property StatusDev_vdp() As JoinCondition
            Get
                If _StatusDev_vdp_J Is Nothing Then
                    _StatusDev_vdp_J = TearOff.StatusDev_vdp
                End If
                Return _StatusDev_vdp_J
            End Get
        End Property

        Public ReadOnly Property NumVdd_vdp() As JoinCondition
            Get
                If _NumVdd_vdp_J Is Nothing Then
                    _NumVdd_vdp_J = TearOff.NumVdd_vdp
                End If
                Return _NumVdd_vdp_J
            End Get
        End Property


#Region "Where Clause"

        ''' <summary>
        ''' Passes the column name straight to the JoinParameter, which adds it to the result
        ''' columns taken from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared dictionary and every cached condition together. Clearing only the
        ''' dictionary would let the cached properties keep returning conditions that are no longer
        ''' part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_vdp_J = Nothing
            Me._Obra_vdp_J = Nothing
            Me._NumVend_vdp_J = Nothing
            Me._NumVhist_vdp_J = Nothing
            Me._NumTipoVal_vdp_J = Nothing
            Me._ValRec_vdp_J = Nothing
            Me._ValRecCorrig_vdp_J = Nothing
            Me._StatusDev_vdp_J = Nothing
            Me._NumVdd_vdp_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column, creating it on first use. The Operand argument is
        ''' used only when the condition is created; an existing entry is returned unchanged
        ''' whatever operand is passed.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim joinCondition As JoinCondition
            Dim key As String

            ' Without a source clause the key is the bare column name, for example "@Obra_vdp"
            ' becomes "Obra_vdp", matching the key used by the tear-off properties.
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the key is qualified by that clause's alias. For alias "v"
                ' and "@NumVend_vdp" the key becomes "[v].[NumVend_vdp]", so it never clashes with
                ' the bare-name entries.
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                joinCondition = Me._joinparameter.JoinConditions(key)
            Else
                ' The computed key is stored as the condition's name, and Nothing is passed where
                ' the tear-offs pass the table name.
                joinCondition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCondition)
            End If

            Return joinCondition
        End Function

        ''' <summary>
        ''' Per-wrapper cache slots for the nine column conditions. Only ClearJoinConditions resets
        ''' them.
        ''' </summary>
        Private _Empresa_vdp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Obra_vdp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumVend_vdp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumVhist_vdp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumTipoVal_vdp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValRec_vdp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValRecCorrig_vdp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _StatusDev_vdp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumVdd_vdp_J As Talledex.UAU.DAL.JoinCondition = Nothing


        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

#End Region

    End Class
#End Region

#Region "JoinsProxy"
    ''' <summary>
    ''' Adds a typed alias lookup on top of ListJoinsParameter so callers get a JoinClause with
    ''' per-column properties instead of a bare JoinParameter.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not registered, so callers must check the result
        ''' before using it.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' Builds a new wrapper on every lookup around the stored JoinParameter. Join
                    ' state is kept in that parameter, not in the wrapper.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property


    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADODB parameters used by every command and condition here. Names are "@"
    ''' plus the exact column name, which GetInsertCommand relies on when it strips the @.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Empresa_vdp As Parameter
            Get
                ' The factory is called on every read and nothing is cached in this class. The
                ' third argument is 0 for the numeric types.
                Dim p As Parameter = UAUADODBUtil.CriaADODBAParameter("@Empresa_vdp", SqlDbType.SmallInt, 0)
                Return p
            End Get
        End Property

        Public Shared ReadOnly Property Obra_vdp As Parameter
            Get
                ' Obra_vdp is the only VarChar parameter and the only one whose third argument is
                ' not 0; it passes 5.
                Dim p As Parameter = UAUADODBUtil.CriaADODBAParameter("@Obra_vdp", SqlDbType.VarChar, 5)
                Return p
            End Get
        End Property

        Public Shared ReadOnly Property NumVend_vdp As Parameter
            Get
                Dim p As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumVend_vdp", SqlDbType.Int, 0)
                Return p
            End Get
        End Property

        Public Shared ReadOnly Property NumVhist_vdp As Parameter
            Get
                Dim p As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumVhist_vdp", SqlDbType.Int, 0)
                Return p
            End Get
        End Property

        Public Shared ReadOnly Property NumTipoVal_vdp As Parameter
            Get
                Dim p As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumTipoVal_vdp", SqlDbType.TinyInt, 0)
                Return p
            End Get
        End Property

        Public Shared ReadOnly Property ValRec_vdp As Parameter
            Get
                ' The two value columns use the DataTypeEnum.adDouble overload with 18 and
                ' CShort(6) as extra arguments, while every other parameter uses a SqlDbType.
                Dim p As Parameter = UAUADODBUtil.CriaADODBAParameter("@ValRec_vdp", DataTypeEnum.adDouble, 18, CShort(6))
                Return p
            End Get
        End Property

        Public Shared ReadOnly Property ValRecCorrig_vdp As Parameter
            Get
                Dim p As Parameter = UAUADODBUtil.CriaADODBAParameter("@ValRecCorrig_vdp", DataTypeEnum.adDouble, 18, CShort(6))
                Return p
            End Get
        End Property

        Public Shared ReadOnly Property StatusDev_vdp As Parameter
            Get
                ' Built exactly like NumTipoVal_vdp, as a TinyInt, matching the Byte typed
                ' property.
                Dim p As Parameter = UAUADODBUtil.CriaADODBAParameter("@StatusDev_vdp", SqlDbType.TinyInt, 0)
                Return p
            End Get
        End Property

        Public Shared ReadOnly Property NumVdd_vdp As Parameter
            Get
                ' NumVdd_vdp is an Int key column and is created the same way as NumVend_vdp and
                ' NumVhist_vdp.
                Dim p As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumVdd_vdp", SqlDbType.Int, 0)
                Return p
            End Get
        End Property


    End Class
#End Region

End Class
#End Region
