' Maps the SindContribuicao table onto a SqlClientEntity row cursor. Typed properties read and
' write the current row's columns, and string twins map an empty string to and from NULL. Rows are
' loaded through LoadAll or LoadByPrimaryKey, and the base class gets its INSERT, UPDATE and
' DELETE commands from the overrides here. All of these are built from the shared Parameters
' definitions and the three-column key named in GetPrimaryKeyFields. The Where, Aggregate and
' Joins properties lazily create helpers that register parameters and join conditions on the
' entity's Query, so reading a column on them is what adds it to the next query.
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Runtime.InteropServices


Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text


Partial Public MustInherit Class _SindContribuicao
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field holder per column. Each typed accessor hands its holder to GetField together with
    ''' the column name.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Created on the first read of Where and reused afterwards, until the instance is discarded.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Built on the first ColumnNamesCOM call and returned on every later call.
    ''' </summary>
    Private _columnNamesCOM As SindContribuicaoColumnNames

    ''' <summary>
    ''' QuerySource names the table for every statement built here, for each where parameter the
    ''' TearOff registers, and for the table name passed to join conditions.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "SindContribuicao"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads the whole table with no parameters. Params stays Nothing, which is what LoadFromSql
    ''' receives.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The three values are added to params under their Parameters definitions. The declaration
    ''' text from CriaDeclaracaoParametros goes first, then the SELECT ending in "WHERE ". The key
    ''' condition from GetWherePrimaryKey is appended last, when sql and sqlWhere are joined in the
    ''' LoadFromSql call.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodPes_SindCont As Integer, ByVal TipoDecTerc_SindCont As Byte, ByVal Tipo_SindCont As Byte) As Boolean
        Dim params As New ListDictionary
        Dim sqlWhere As String = ""

        params.Add(Parameters.CodPes_SindCont, CodPes_SindCont)
        params.Add(Parameters.Tipo_SindCont, Tipo_SindCont)
        params.Add(Parameters.TipoDecTerc_SindCont, TipoDecTerc_SindCont)

        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' sqlWhere is still empty at this point, so this line ends with "WHERE ". The condition is
        ' attached by the concatenation in the return below.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        sqlWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & sqlWhere, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns the same SindContribuicaoColumnNames instance on every call after the first.
    ''' </summary>
    Public Function ColumnNamesCOM() As SindContribuicaoColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New SindContribuicaoColumnNames
        End If
        Return _columnNamesCOM
    End Function

#Region "Properties"

    ''' <summary>
    ''' Integer maps to the Int parameter type, so any Int32 value is accepted here.
    ''' </summary>
    Public Overridable Property CodPes_SindCont() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_SindCont, "CodPes_SindCont"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPes_SindCont, "CodPes_SindCont"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches TinyInt, so values run from 0 to 255; TipoDecTerc_SindCont below uses the same
    ''' mapping.
    ''' </summary>
    Public Overridable Property Tipo_SindCont() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_SindCont, "Tipo_SindCont"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_SindCont, "Tipo_SindCont"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short matches SmallInt, giving a range of -32768 to 32767.
    ''' </summary>
    Public Overridable Property CodProvDesc_SindCont() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc_SindCont, "CodProvDesc_SindCont"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CodProvDesc_SindCont, "CodProvDesc_SindCont"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The matching parameter is VarChar sized 8, and the same size applies to UrsAlt_SindCont.
    ''' </summary>
    Public Overridable Property UrsCad_SindCont() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UrsCad_SindCont, "UrsCad_SindCont"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UrsCad_SindCont, "UrsCad_SindCont"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime round-trips through the DateTime parameter type, as does DataAlt_SindCont.
    ''' </summary>
    Public Overridable Property DataCad_SindCont() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_SindCont, "DataCad_SindCont"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_SindCont, "DataCad_SindCont"), Value)
        End Set
    End Property

    Public Overridable Property UrsAlt_SindCont() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UrsAlt_SindCont, "UrsAlt_SindCont"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UrsAlt_SindCont, "UrsAlt_SindCont"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_SindCont() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_SindCont, "DataAlt_SindCont"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_SindCont, "DataAlt_SindCont"), Value)
        End Set
    End Property

    Public Overridable Property TipoDecTerc_SindCont() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoDecTerc_SindCont, "TipoDecTerc_SindCont"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoDecTerc_SindCont, "TipoDecTerc_SindCont"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' The string twin treats NULL and the empty string as the same thing. Reading a NULL column
    ''' returns "", and assigning "" stores NULL rather than a parsed value. Any other text is
    ''' parsed by SetIntegerAsString and written through CodPes_SindCont, so it follows the typed
    ''' setter's rules. For example, "42" stores 42.
    ''' </summary>
    Public Overridable Property s_CodPes_SindCont() As String
        Get
            If MyBase.IsColumnNull("CodPes_SindCont") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_SindCont, "CodPes_SindCont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodPes_SindCont")
            Else
                Me.CodPes_SindCont = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-versus-empty rule. A non-empty value is parsed as a Byte and written through
    ''' Tipo_SindCont.
    ''' </summary>
    Public Overridable Property s_Tipo_SindCont() As String
        Get
            If MyBase.IsColumnNull("Tipo_SindCont") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_SindCont, "Tipo_SindCont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Tipo_SindCont")
            Else
                Me.Tipo_SindCont = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule, with the text parsed as a Short before being written through the typed property.
    ''' </summary>
    Public Overridable Property s_CodProvDesc_SindCont() As String
        Get
            If MyBase.IsColumnNull("CodProvDesc_SindCont") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc_SindCont, "CodProvDesc_SindCont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodProvDesc_SindCont")
            Else
                Me.CodProvDesc_SindCont = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns, "" still means NULL, so an empty string can never be stored through this
    ''' property.
    ''' </summary>
    Public Overridable Property s_UrsCad_SindCont() As String
        Get
            If MyBase.IsColumnNull("UrsCad_SindCont") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UrsCad_SindCont, "UrsCad_SindCont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UrsCad_SindCont")
            Else
                Me.UrsCad_SindCont = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string clears the date to NULL. Any other text is converted by SetDateTimeAsString
    ''' before being assigned.
    ''' </summary>
    Public Overridable Property s_DataCad_SindCont() As String
        Get
            If MyBase.IsColumnNull("DataCad_SindCont") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_SindCont, "DataCad_SindCont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_SindCont")
            Else
                Me.DataCad_SindCont = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like s_UrsCad_SindCont: assigning "" stores NULL instead of an empty string.
    ''' </summary>
    Public Overridable Property s_UrsAlt_SindCont() As String
        Get
            If MyBase.IsColumnNull("UrsAlt_SindCont") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UrsAlt_SindCont, "UrsAlt_SindCont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UrsAlt_SindCont")
            Else
                Me.UrsAlt_SindCont = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Clears DataAlt_SindCont to NULL on "" and otherwise converts the text to a DateTime.
    ''' </summary>
    Public Overridable Property s_DataAlt_SindCont() As String
        Get
            If MyBase.IsColumnNull("DataAlt_SindCont") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_SindCont, "DataAlt_SindCont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_SindCont")
            Else
                Me.DataAlt_SindCont = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-versus-empty rule as s_Tipo_SindCont, for the other Byte key column.
    ''' </summary>
    Public Overridable Property s_TipoDecTerc_SindCont() As String
        Get
            If MyBase.IsColumnNull("TipoDecTerc_SindCont") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoDecTerc_SindCont, "TipoDecTerc_SindCont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoDecTerc_SindCont")
            Else
                Me.TipoDecTerc_SindCont = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The WhereClause is created once, bound to this entity, and reused, so its cached column
    ''' parameters persist until WhereClauseReset.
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
    ''' Lazily creates a single AggregateClause bound to this entity, in the same way Where does.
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
    ''' Column list and placeholders both come from the parameters CreateParameters appends, so they
    ''' always line up. For the eight parameters, fieldsSql becomes
    ''' "[CodPes_SindCont],[Tipo_SindCont],…,[TipoDecTerc_SindCont]," and valuesSql becomes eight
    ''' "?," pieces. ToString(0, Length - 1) drops each trailing comma.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass
        Dim fieldsSql As New StringBuilder
        Dim valuesSql As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        For Each param As UAUADODB.Parameter In cmd.Parameters
            fieldsSql.Append("[")
            ' Column names come from parameter names with the "@" removed, for example
            ' "@CodPes_SindCont" becomes "CodPes_SindCont".
            fieldsSql.Append(param.Name.Replace("@", ""))
            fieldsSql.Append("],")
            valuesSql.Append("?,")
        Next

        ' Every column, key columns included, is written by position. The order of the "?" markers
        ' must therefore match the order of cmd.Parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fieldsSql.ToString(0, fieldsSql.Length - 1), valuesSql.ToString(0, valuesSql.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same eight parameters as the insert, and the base class builds the UPDATE text from
    ''' that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended. The declaration text comes first and the key
    ''' condition from GetWherePrimaryKey closes the DELETE.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.CodPes_SindCont)
        cmd.Parameters.Append(Parameters.Tipo_SindCont)
        cmd.Parameters.Append(Parameters.TipoDecTerc_SindCont)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the parameter order shared by insert and update, which is also the column order of the
    ''' generated INSERT. Adding, removing or moving a line here changes that statement.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.CodPes_SindCont)
        cmd.Parameters.Append(Parameters.Tipo_SindCont)
        cmd.Parameters.Append(Parameters.CodProvDesc_SindCont)
        cmd.Parameters.Append(Parameters.UrsCad_SindCont)
        cmd.Parameters.Append(Parameters.DataCad_SindCont)
        cmd.Parameters.Append(Parameters.UrsAlt_SindCont)
        cmd.Parameters.Append(Parameters.DataAlt_SindCont)
        cmd.Parameters.Append(Parameters.TipoDecTerc_SindCont)
    End Sub

    ''' <summary>
    ''' The composite key is three columns, in this order. The argument order of LoadByPrimaryKey
    ''' and of the key-based Delete overload matches it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodPes_SindCont", "TipoDecTerc_SindCont", "Tipo_SindCont"}
    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so an index of n costs n MoveNext calls.
    ''' For example, Index 2 rewinds and calls MoveNext twice, landing on the third row. Index 0 or
    ''' below simply rewinds to the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' An index at or beyond RowCount steps RowCount - 1 times from the first row, so
        ' the cursor ends on the last row.
        If Index >= MyBase.RowCount Then
            ' With an empty rowset, Index 0 still takes this branch: the loop from 0 to -2 runs
            ' zero times, and only Rewind happens.
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The JoinsProxy is created on first access and passed to Query.SetJoins only at that point.
    ''' Later reads return the same proxy without registering it again.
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

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, passing the column name with "@", its
    ''' SqlDbType and a size. The size is 8 for the VarChar columns and 0 for the fixed-size types.
    ''' Commands, the primary-key load and the where, aggregate and join helpers all take their
    ''' definitions from here.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property CodPes_SindCont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_SindCont", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_SindCont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_SindCont", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodProvDesc_SindCont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_SindCont", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UrsCad_SindCont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UrsCad_SindCont", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_SindCont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_SindCont", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UrsAlt_SindCont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UrsAlt_SindCont", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_SindCont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_SindCont", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoDecTerc_SindCont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoDecTerc_SindCont", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "Column Names"
    ''' <summary>
    ''' Instance version of the column names, exposed through the COM class attribute and handed out
    ''' by ColumnNamesCOM. ColumnNames below holds the same strings as constants.
    ''' </summary>
    <ComClass()> _
    Public Class SindContribuicaoColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property CodPes_SindCont() As String
            Get
                Return "CodPes_SindCont"
            End Get
        End Property

        Public ReadOnly Property Tipo_SindCont() As String
            Get
                Return "Tipo_SindCont"
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_SindCont() As String
            Get
                Return "CodProvDesc_SindCont"
            End Get
        End Property

        Public ReadOnly Property UrsCad_SindCont() As String
            Get
                Return "UrsCad_SindCont"
            End Get
        End Property

        Public ReadOnly Property DataCad_SindCont() As String
            Get
                Return "DataCad_SindCont"
            End Get
        End Property

        Public ReadOnly Property UrsAlt_SindCont() As String
            Get
                Return "UrsAlt_SindCont"
            End Get
        End Property

        Public ReadOnly Property DataAlt_SindCont() As String
            Get
                Return "DataAlt_SindCont"
            End Get
        End Property

        Public ReadOnly Property TipoDecTerc_SindCont() As String
            Get
                Return "TipoDecTerc_SindCont"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time constants for the eight column names, hidden from COM.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const CodPes_SindCont As String = "CodPes_SindCont"
        Public Const Tipo_SindCont As String = "Tipo_SindCont"
        Public Const CodProvDesc_SindCont As String = "CodProvDesc_SindCont"
        Public Const UrsCad_SindCont As String = "UrsCad_SindCont"
        Public Const DataCad_SindCont As String = "DataCad_SindCont"
        Public Const UrsAlt_SindCont As String = "UrsAlt_SindCont"
        Public Const DataAlt_SindCont As String = "DataAlt_SindCont"
        Public Const TipoDecTerc_SindCont As String = "TipoDecTerc_SindCont"
    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Plain holders, one per column, with no logic of their own. What they hold is managed by
    ''' GetField in the base class.
    ''' </summary>
    Private Class MyFields
        Private _CodPes_SindCont As UAUADODB.Field
        Private _Tipo_SindCont As UAUADODB.Field
        Private _CodProvDesc_SindCont As UAUADODB.Field
        Private _UrsCad_SindCont As UAUADODB.Field
        Private _DataCad_SindCont As UAUADODB.Field
        Private _UrsAlt_SindCont As UAUADODB.Field
        Private _DataAlt_SindCont As UAUADODB.Field
        Private _TipoDecTerc_SindCont As UAUADODB.Field

        Public Property CodPes_SindCont() As UAUADODB.Field
            Get
                Return _CodPes_SindCont
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodPes_SindCont = Value
            End Set
        End Property

        Public Property Tipo_SindCont() As UAUADODB.Field
            Get
                Return _Tipo_SindCont
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Tipo_SindCont = Value
            End Set
        End Property

        Public Property CodProvDesc_SindCont() As UAUADODB.Field
            Get
                Return _CodProvDesc_SindCont
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodProvDesc_SindCont = Value
            End Set
        End Property

        Public Property UrsCad_SindCont() As UAUADODB.Field
            Get
                Return _UrsCad_SindCont
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UrsCad_SindCont = Value
            End Set
        End Property

        Public Property DataCad_SindCont() As UAUADODB.Field
            Get
                Return _DataCad_SindCont
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCad_SindCont = Value
            End Set
        End Property

        Public Property UrsAlt_SindCont() As UAUADODB.Field
            Get
                Return _UrsAlt_SindCont
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UrsAlt_SindCont = Value
            End Set
        End Property

        Public Property DataAlt_SindCont() As UAUADODB.Field
            Get
                Return _DataAlt_SindCont
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAlt_SindCont = Value
            End Set
        End Property

        Public Property TipoDecTerc_SindCont() As UAUADODB.Field
            Get
                Return _TipoDecTerc_SindCont
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoDecTerc_SindCont = Value
            End Set
        End Property
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Each column property creates and registers its WhereParameter on the first read and then
    ''' returns the cached one, so reading Where.CodPes_SindCont twice adds a single condition.
    ''' Going through TearOff directly registers a new parameter on every read, for example to put
    ''' the same column in the query twice.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Private _CodPes_SindCont_W As WhereParameter = Nothing
        Private _Tipo_SindCont_W As WhereParameter = Nothing
        Private _CodProvDesc_SindCont_W As WhereParameter = Nothing
        Private _UrsCad_SindCont_W As WhereParameter = Nothing
        Private _DataCad_SindCont_W As WhereParameter = Nothing
        Private _UrsAlt_SindCont_W As WhereParameter = Nothing
        Private _DataAlt_SindCont_W As WhereParameter = Nothing
        Private _TipoDecTerc_SindCont_W As WhereParameter = Nothing

        ''' <summary>
        ''' Used by the nested TearOff class, which reaches this private field through its _clause
        ''' reference to register parameters on the entity's Query.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' A single TearOffWhereParameter per clause, created on first use.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property CodPes_SindCont() As WhereParameter
            Get
                If _CodPes_SindCont_W Is Nothing Then
                    _CodPes_SindCont_W = TearOff.CodPes_SindCont
                End If
                Return _CodPes_SindCont_W
            End Get
        End Property

        Public ReadOnly Property Tipo_SindCont() As WhereParameter
            Get
                If _Tipo_SindCont_W Is Nothing Then
                    _Tipo_SindCont_W = TearOff.Tipo_SindCont
                End If
                Return _Tipo_SindCont_W
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_SindCont() As WhereParameter
            Get
                If _CodProvDesc_SindCont_W Is Nothing Then
                    _CodProvDesc_SindCont_W = TearOff.CodProvDesc_SindCont
                End If
                Return _CodProvDesc_SindCont_W
            End Get
        End Property

        Public ReadOnly Property UrsCad_SindCont() As WhereParameter
            Get
                If _UrsCad_SindCont_W Is Nothing Then
                    _UrsCad_SindCont_W = TearOff.UrsCad_SindCont
                End If
                Return _UrsCad_SindCont_W
            End Get
        End Property

        Public ReadOnly Property DataCad_SindCont() As WhereParameter
            Get
                If _DataCad_SindCont_W Is Nothing Then
                    _DataCad_SindCont_W = TearOff.DataCad_SindCont
                End If
                Return _DataCad_SindCont_W
            End Get
        End Property

        Public ReadOnly Property UrsAlt_SindCont() As WhereParameter
            Get
                If _UrsAlt_SindCont_W Is Nothing Then
                    _UrsAlt_SindCont_W = TearOff.UrsAlt_SindCont
                End If
                Return _UrsAlt_SindCont_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_SindCont() As WhereParameter
            Get
                If _DataAlt_SindCont_W Is Nothing Then
                    _DataAlt_SindCont_W = TearOff.DataAlt_SindCont
                End If
                Return _DataAlt_SindCont_W
            End Get
        End Property

        Public ReadOnly Property TipoDecTerc_SindCont() As WhereParameter
            Get
                If _TipoDecTerc_SindCont_W Is Nothing Then
                    _TipoDecTerc_SindCont_W = TearOff.TipoDecTerc_SindCont
                End If
                Return _TipoDecTerc_SindCont_W
            End Get
        End Property

        ''' <summary>
        ''' Drops the cached parameters and flushes the where parameters on the entity's Query. The
        ''' next column read therefore registers a fresh parameter instead of returning a stale one.
        ''' </summary>
        Public Sub WhereClauseReset()
            _CodPes_SindCont_W = Nothing
            _Tipo_SindCont_W = Nothing
            _CodProvDesc_SindCont_W = Nothing
            _UrsCad_SindCont_W = Nothing
            _DataCad_SindCont_W = Nothing
            _UrsAlt_SindCont_W = Nothing
            _DataAlt_SindCont_W = Nothing
            _TipoDecTerc_SindCont_W = Nothing

            Me._entity.Query.FlushWhereParameters()
        End Sub

#Region "TearOff's"
        ''' <summary>
        ''' Each read builds a WhereParameter with the column name, its Parameters definition and
        ''' the Equal operand. It registers the parameter on the entity's Query under QuerySource
        ''' and returns it.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Private _clause As WhereClause

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodPes_SindCont() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("CodPes_SindCont", Parameters.CodPes_SindCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property Tipo_SindCont() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("Tipo_SindCont", Parameters.Tipo_SindCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property CodProvDesc_SindCont() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("CodProvDesc_SindCont", Parameters.CodProvDesc_SindCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property UrsCad_SindCont() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("UrsCad_SindCont", Parameters.UrsCad_SindCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property DataCad_SindCont() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("DataCad_SindCont", Parameters.DataCad_SindCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property UrsAlt_SindCont() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("UrsAlt_SindCont", Parameters.UrsAlt_SindCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property DataAlt_SindCont() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("DataAlt_SindCont", Parameters.DataAlt_SindCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

            Public ReadOnly Property TipoDecTerc_SindCont() As WhereParameter
                Get
                    Dim wp As WhereParameter = New WhereParameter("TipoDecTerc_SindCont", Parameters.TipoDecTerc_SindCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
                    Return wp
                End Get
            End Property

        End Class
#End Region

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching pattern as WhereClause, but for AggregateParameter objects. The first read of a
    ''' column registers it, and later reads return the cached instance.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Private _CodPes_SindCont_W As AggregateParameter = Nothing
        Private _Tipo_SindCont_W As AggregateParameter = Nothing
        Private _CodProvDesc_SindCont_W As AggregateParameter = Nothing
        Private _UrsCad_SindCont_W As AggregateParameter = Nothing
        Private _DataCad_SindCont_W As AggregateParameter = Nothing
        Private _UrsAlt_SindCont_W As AggregateParameter = Nothing
        Private _DataAlt_SindCont_W As AggregateParameter = Nothing
        Private _TipoDecTerc_SindCont_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on first use by TearOff and shared by all of the column properties.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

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

        Public ReadOnly Property CodPes_SindCont() As AggregateParameter
            Get
                If _CodPes_SindCont_W Is Nothing Then
                    _CodPes_SindCont_W = TearOff.CodPes_SindCont
                End If
                Return _CodPes_SindCont_W
            End Get
        End Property

        Public ReadOnly Property Tipo_SindCont() As AggregateParameter
            Get
                If _Tipo_SindCont_W Is Nothing Then
                    _Tipo_SindCont_W = TearOff.Tipo_SindCont
                End If
                Return _Tipo_SindCont_W
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_SindCont() As AggregateParameter
            Get
                If _CodProvDesc_SindCont_W Is Nothing Then
                    _CodProvDesc_SindCont_W = TearOff.CodProvDesc_SindCont
                End If
                Return _CodProvDesc_SindCont_W
            End Get
        End Property

        Public ReadOnly Property UrsCad_SindCont() As AggregateParameter
            Get
                If _UrsCad_SindCont_W Is Nothing Then
                    _UrsCad_SindCont_W = TearOff.UrsCad_SindCont
                End If
                Return _UrsCad_SindCont_W
            End Get
        End Property

        Public ReadOnly Property DataCad_SindCont() As AggregateParameter
            Get
                If _DataCad_SindCont_W Is Nothing Then
                    _DataCad_SindCont_W = TearOff.DataCad_SindCont
                End If
                Return _DataCad_SindCont_W
            End Get
        End Property

        Public ReadOnly Property UrsAlt_SindCont() As AggregateParameter
            Get
                If _UrsAlt_SindCont_W Is Nothing Then
                    _UrsAlt_SindCont_W = TearOff.UrsAlt_SindCont
                End If
                Return _UrsAlt_SindCont_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_SindCont() As AggregateParameter
            Get
                If _DataAlt_SindCont_W Is Nothing Then
                    _DataAlt_SindCont_W = TearOff.DataAlt_SindCont
                End If
                Return _DataAlt_SindCont_W
            End Get
        End Property

        Public ReadOnly Property TipoDecTerc_SindCont() As AggregateParameter
            Get
                If _TipoDecTerc_SindCont_W Is Nothing Then
                    _TipoDecTerc_SindCont_W = TearOff.TipoDecTerc_SindCont
                End If
                Return _TipoDecTerc_SindCont_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the entity's Query, so the
        ''' next read registers a new one.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _CodPes_SindCont_W = Nothing
            _Tipo_SindCont_W = Nothing
            _CodProvDesc_SindCont_W = Nothing
            _UrsCad_SindCont_W = Nothing
            _DataCad_SindCont_W = Nothing
            _UrsAlt_SindCont_W = Nothing
            _DataAlt_SindCont_W = Nothing
            _TipoDecTerc_SindCont_W = Nothing

            Me._entity.Query.FlushAggregateParameters()
        End Sub

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Every read creates an AggregateParameter and adds it to the entity's Query. Unlike the
        ''' where TearOff, no table name is passed.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Private _clause As AggregateClause

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodPes_SindCont() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("CodPes_SindCont", Parameters.CodPes_SindCont)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

            Public ReadOnly Property Tipo_SindCont() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("Tipo_SindCont", Parameters.Tipo_SindCont)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

            Public ReadOnly Property CodProvDesc_SindCont() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("CodProvDesc_SindCont", Parameters.CodProvDesc_SindCont)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

            Public ReadOnly Property UrsCad_SindCont() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("UrsCad_SindCont", Parameters.UrsCad_SindCont)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

            Public ReadOnly Property DataCad_SindCont() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("DataCad_SindCont", Parameters.DataCad_SindCont)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

            Public ReadOnly Property UrsAlt_SindCont() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("UrsAlt_SindCont", Parameters.UrsAlt_SindCont)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

            Public ReadOnly Property DataAlt_SindCont() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("DataAlt_SindCont", Parameters.DataAlt_SindCont)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

            Public ReadOnly Property TipoDecTerc_SindCont() As AggregateParameter
                Get
                    Dim ap As AggregateParameter = New AggregateParameter("TipoDecTerc_SindCont", Parameters.TipoDecTerc_SindCont)
                    Me._clause._entity.Query.AddAggregateParameter(ap)
                    Return ap
                End Get
            End Property

        End Class
#End Region

    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter. Column properties cache the conditions they obtain, and the
    ''' conditions themselves live in the JoinParameter's JoinConditions dictionary, keyed by column
    ''' name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Private _CodPes_SindCont_J As JoinCondition = Nothing
        Private _Tipo_SindCont_J As JoinCondition = Nothing
        Private _CodProvDesc_SindCont_J As JoinCondition = Nothing
        Private _UrsCad_SindCont_J As JoinCondition = Nothing
        Private _DataCad_SindCont_J As JoinCondition = Nothing
        Private _UrsAlt_SindCont_J As JoinCondition = Nothing
        Private _DataAlt_SindCont_J As JoinCondition = Nothing
        Private _TipoDecTerc_SindCont_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The TearOff is built over the same JoinParameter, so conditions it adds land in the
        ''' dictionary this clause reads.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards to the JoinParameter to include a column of the joined table in the result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and the cached fields together. Clearing only one of them would
        ''' let a column property return a condition no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _CodPes_SindCont_J = Nothing
            _Tipo_SindCont_J = Nothing
            _CodProvDesc_SindCont_J = Nothing
            _UrsCad_SindCont_J = Nothing
            _DataCad_SindCont_J = Nothing
            _UrsAlt_SindCont_J = Nothing
            _DataAlt_SindCont_J = Nothing
            _TipoDecTerc_SindCont_J = Nothing
        End Sub

        ''' <summary>
        ''' Keys the condition by column name. With no FromJoinClause the key is the bare name, for
        ''' example "CodPes_SindCont". Otherwise it is qualified by the other clause's alias, so
        ''' alias P gives "[P].[CodPes_SindCont]". When that key already exists, the stored
        ''' condition is returned unchanged and the Operand argument has no effect.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String

            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = _joinparameter.JoinConditions(columnName)
            Else
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        ''' <summary>
        ''' Cached after the first read, but the TearOff also reuses any condition already stored
        ''' under the same key, so a fresh wrapper still finds it.
        ''' </summary>
        Public ReadOnly Property CodPes_SindCont() As JoinCondition
            Get
                If _CodPes_SindCont_J Is Nothing Then
                    _CodPes_SindCont_J = TearOff.CodPes_SindCont
                End If
                Return _CodPes_SindCont_J
            End Get
        End Property

        Public ReadOnly Property Tipo_SindCont() As JoinCondition
            Get
                If _Tipo_SindCont_J Is Nothing Then
                    _Tipo_SindCont_J = TearOff.Tipo_SindCont
                End If
                Return _Tipo_SindCont_J
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_SindCont() As JoinCondition
            Get
                If _CodProvDesc_SindCont_J Is Nothing Then
                    _CodProvDesc_SindCont_J = TearOff.CodProvDesc_SindCont
                End If
                Return _CodProvDesc_SindCont_J
            End Get
        End Property

        Public ReadOnly Property UrsCad_SindCont() As JoinCondition
            Get
                If _UrsCad_SindCont_J Is Nothing Then
                    _UrsCad_SindCont_J = TearOff.UrsCad_SindCont
                End If
                Return _UrsCad_SindCont_J
            End Get
        End Property

        Public ReadOnly Property DataCad_SindCont() As JoinCondition
            Get
                If _DataCad_SindCont_J Is Nothing Then
                    _DataCad_SindCont_J = TearOff.DataCad_SindCont
                End If
                Return _DataCad_SindCont_J
            End Get
        End Property

        Public ReadOnly Property UrsAlt_SindCont() As JoinCondition
            Get
                If _UrsAlt_SindCont_J Is Nothing Then
                    _UrsAlt_SindCont_J = TearOff.UrsAlt_SindCont
                End If
                Return _UrsAlt_SindCont_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_SindCont() As JoinCondition
            Get
                If _DataAlt_SindCont_J Is Nothing Then
                    _DataAlt_SindCont_J = TearOff.DataAlt_SindCont
                End If
                Return _DataAlt_SindCont_J
            End Get
        End Property

        Public ReadOnly Property TipoDecTerc_SindCont() As JoinCondition
            Get
                If _TipoDecTerc_SindCont_J Is Nothing Then
                    _TipoDecTerc_SindCont_J = TearOff.TipoDecTerc_SindCont
                End If
                Return _TipoDecTerc_SindCont_J
            End Get
        End Property

#Region "TearOffs"

        ''' <summary>
        ''' Each property looks up the bare column name in JoinConditions and returns the existing
        ''' condition. When none is stored, it creates an Equal condition, passing
        ''' "SindContribuicao" as the last constructor argument, and registers it. Repeated reads
        ''' therefore never add duplicates for the same column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Private _clause As JoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodPes_SindCont() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodPes_SindCont") Then
                        condition = _clause.JoinConditions("CodPes_SindCont")
                    Else
                        condition = New JoinCondition("CodPes_SindCont", Parameters.CodPes_SindCont, "", WhereParameter.Operand.Equal, False, Nothing, "SindContribuicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Tipo_SindCont() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Tipo_SindCont") Then
                        condition = _clause.JoinConditions("Tipo_SindCont")
                    Else
                        condition = New JoinCondition("Tipo_SindCont", Parameters.Tipo_SindCont, "", WhereParameter.Operand.Equal, False, Nothing, "SindContribuicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodProvDesc_SindCont() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodProvDesc_SindCont") Then
                        condition = _clause.JoinConditions("CodProvDesc_SindCont")
                    Else
                        condition = New JoinCondition("CodProvDesc_SindCont", Parameters.CodProvDesc_SindCont, "", WhereParameter.Operand.Equal, False, Nothing, "SindContribuicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UrsCad_SindCont() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UrsCad_SindCont") Then
                        condition = _clause.JoinConditions("UrsCad_SindCont")
                    Else
                        condition = New JoinCondition("UrsCad_SindCont", Parameters.UrsCad_SindCont, "", WhereParameter.Operand.Equal, False, Nothing, "SindContribuicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataCad_SindCont() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_SindCont") Then
                        condition = _clause.JoinConditions("DataCad_SindCont")
                    Else
                        condition = New JoinCondition("DataCad_SindCont", Parameters.DataCad_SindCont, "", WhereParameter.Operand.Equal, False, Nothing, "SindContribuicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UrsAlt_SindCont() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UrsAlt_SindCont") Then
                        condition = _clause.JoinConditions("UrsAlt_SindCont")
                    Else
                        condition = New JoinCondition("UrsAlt_SindCont", Parameters.UrsAlt_SindCont, "", WhereParameter.Operand.Equal, False, Nothing, "SindContribuicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataAlt_SindCont() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataAlt_SindCont") Then
                        condition = _clause.JoinConditions("DataAlt_SindCont")
                    Else
                        condition = New JoinCondition("DataAlt_SindCont", Parameters.DataAlt_SindCont, "", WhereParameter.Operand.Equal, False, Nothing, "SindContribuicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property TipoDecTerc_SindCont() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoDecTerc_SindCont") Then
                        condition = _clause.JoinConditions("TipoDecTerc_SindCont")
                    Else
                        condition = New JoinCondition("TipoDecTerc_SindCont", Parameters.TipoDecTerc_SindCont, "", WhereParameter.Operand.Equal, False, Nothing, "SindContribuicao")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

        End Class


#End Region

    End Class

    ''' <summary>
    ''' Indexing by alias returns a new JoinClause on every call, or Nothing when the alias is not
    ''' in the list. Callers should test for Nothing before using the result.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Because a new wrapper is built each time, the cached condition fields of an
                    ' earlier wrapper are not reused. Conditions are still found again through the
                    ' shared JoinParameter dictionary.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region

End Class
