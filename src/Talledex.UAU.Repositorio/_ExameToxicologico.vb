' Maps the ExameToxicologico table onto an abstract entity built on SqlClientEntity: typed and
' string properties read and write the current row, the Parameters class supplies one ADODB
' parameter per column, and GetInsertCommand, GetUpdateCommand and GetDeleteCommand build the
' write commands the base class runs. Rows are identified by the pair NumCapRH_Etx and
' Sequencia_Etx, which LoadByPrimaryKey, GetDeleteCommand, Delete and GetPrimaryKeyFields all use.
' Info objects carry data in and out: AddNew, Insert and Alter first pass them through
' ValidaDadosNotNull, and GetInfoData copies the current row back out. The Where, Aggregate and
' Joins builders hold per-column conditions that register themselves with the entity's shared
' Query until they are reset.
Option Explicit On 
Option Strict On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Declared MustInherit, yet Delete(info) creates a concrete ExameToxicologico, so that subclass
''' must exist for this file to compile.
''' </summary>
Public MustInherit Class _ExameToxicologico
    Inherits SqlClientEntity
    ''' <summary>
    ''' Factory of ADODB parameters, one per column, named after the column with an "@" prefix;
    ''' GetInsertCommand and JoinClause.AddJoinCondition strip that prefix to get the column name
    ''' back, so the names must stay identical to the table's columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each read calls CriaADODBAParameter again instead of returning a stored object. Size 0
        ''' is passed for Int, DateTime and TinyInt columns, whose width is fixed by the type.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRH_Etx() As UAUADODB.Parameter
            Get
                ' First half of the composite key; LoadByPrimaryKey and GetDeleteCommand add it
                ' before Sequencia_Etx.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_Etx", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoExame_Etx() As UAUADODB.Parameter
            Get
                ' Declared as VarChar of 17; the other text columns use 20 (CRMcMed_Etx), 5
                ' (UFcMed_Etx) and 8 (UsrCad_Etx). A change to a column width must be made here as
                ' well.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoExame_Etx", System.Data.SqlDbType.VarChar, 17)
            End Get
        End Property

        ''' <summary>
        ''' DateTime parameter, matched by the DateTime-typed property and by SetDateTimeAsString in
        ''' s_DataExame_Etx.
        ''' </summary>
        Public Shared ReadOnly Property DataExame_Etx() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataExame_Etx", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesLaboratorio_Etx() As UAUADODB.Parameter
            Get
                ' Int parameter; CodPesLaboratorio_Etx is one of the columns AddNew and
                ' GetInfoData treat as nullable.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesLaboratorio_Etx", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CRMcMed_Etx() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CRMcMed_Etx", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property UFcMed_Etx() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UFcMed_Etx", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_Etx() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Etx", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Etx() As UAUADODB.Parameter
            Get
                ' DataCad_Etx is one of the four columns ValidaDadosNotNull requires, together
                ' with CodigoExame_Etx, DataExame_Etx and UsrCad_Etx.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Etx", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Sequencia_Etx() As UAUADODB.Parameter
            Get
                ' Second half of the composite key, always paired with NumCapRH_Etx and placed
                ' after it.
                Return UAUADODBUtil.CriaADODBAParameter("@Sequencia_Etx", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Etx() As UAUADODB.Parameter
            Get
                ' TinyInt holds 0 to 255, which is why the Anexos_Etx property and its accessors
                ' are typed Byte.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Etx", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Instance-property copy of ColumnNames for COM callers: ColumnNames is marked
    ''' ComVisible(False) and exposes only constants, so a COM client reaches the names through
    ''' ColumnNamesCOM instead.
    ''' </summary>
    <ComClass()> _
    Public Class ExameToxicologicoColumnNames
        Public ReadOnly Property NumCapRH_Etx() As String
            Get
                Return "NumCapRH_Etx"
            End Get
        End Property
        Public ReadOnly Property CodigoExame_Etx() As String
            Get
                Return "CodigoExame_Etx"
            End Get
        End Property
        Public ReadOnly Property DataExame_Etx() As String
            Get
                Return "DataExame_Etx"
            End Get
        End Property
        Public ReadOnly Property CodPesLaboratorio_Etx() As String
            Get
                Return "CodPesLaboratorio_Etx"
            End Get
        End Property
        Public ReadOnly Property CRMcMed_Etx() As String
            Get
                Return "CRMcMed_Etx"
            End Get
        End Property
        Public ReadOnly Property UFcMed_Etx() As String
            Get
                Return "UFcMed_Etx"
            End Get
        End Property
        Public ReadOnly Property UsrCad_Etx() As String
            Get
                Return "UsrCad_Etx"
            End Get
        End Property
        Public ReadOnly Property DataCad_Etx() As String
            Get
                Return "DataCad_Etx"
            End Get
        End Property
        Public ReadOnly Property Sequencia_Etx() As String
            Get
                Return "Sequencia_Etx"
            End Get
        End Property
        Public ReadOnly Property Anexos_Etx() As String
            Get
                Return "Anexos_Etx"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Column-name constants used by IsColumnNull, SetColumnNull and the where, aggregate and join
    ''' builders; each value must equal the literal passed to GetField in the matching property, or
    ''' nullness and value would be looked up under different names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        Public Const NumCapRH_Etx As String = "NumCapRH_Etx"
        Public Const CodigoExame_Etx As String = "CodigoExame_Etx"
        Public Const DataExame_Etx As String = "DataExame_Etx"
        Public Const CodPesLaboratorio_Etx As String = "CodPesLaboratorio_Etx"
        Public Const CRMcMed_Etx As String = "CRMcMed_Etx"
        Public Const UFcMed_Etx As String = "UFcMed_Etx"
        Public Const UsrCad_Etx As String = "UsrCad_Etx"
        Public Const DataCad_Etx As String = "DataCad_Etx"
        Public Const Sequencia_Etx As String = "Sequencia_Etx"
        Public Const Anexos_Etx As String = "Anexos_Etx"
    End Class

    ''' <summary>
    ''' One slot per column, passed to GetField together with the column name on every typed read or
    ''' write.
    ''' </summary>
    Private Class MyFields
        Public Property NumCapRH_Etx() As UAUADODB.Field
        Public Property CodigoExame_Etx() As UAUADODB.Field
        Public Property DataExame_Etx() As UAUADODB.Field
        Public Property CodPesLaboratorio_Etx() As UAUADODB.Field
        Public Property CRMcMed_Etx() As UAUADODB.Field
        Public Property UFcMed_Etx() As UAUADODB.Field
        Public Property UsrCad_Etx() As UAUADODB.Field
        Public Property DataCad_Etx() As UAUADODB.Field
        Public Property Sequencia_Etx() As UAUADODB.Field
        Public Property Anexos_Etx() As UAUADODB.Field
    End Class

    ''' <summary>
    ''' One slot holder per entity instance, shared by all typed and string accessors below.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' QuerySource is the table name used in every SQL text built here and the key under which
    ''' where parameters are registered.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ExameToxicologico"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "LoadAll"
    ''' <summary>
    ''' Passes Nothing for the parameter list, since the statement has no placeholders; the text is
    ''' just SELECT * FROM followed by QuerySource.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
#End Region

    ''' <summary>
    ''' Loads the row(s) matching the composite key. The two values go into a ListDictionary keyed
    ''' by their ADODB parameters, NumCapRH_Etx first and Sequencia_Etx second, and
    ''' CriaDeclaracaoParametros turns that dictionary into text placed ahead of the SELECT. Returns
    ''' whatever LoadFromSql returns.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal NumCapRH_Etx As Integer, ByVal Sequencia_Etx As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        'Parâmetros da Declaração SQL
        parameters.Add(_ExameToxicologico.Parameters.NumCapRH_Etx, NumCapRH_Etx)
        ' Added after NumCapRH_Etx; the order in the dictionary is the order the declaration text
        ' is built in.
        parameters.Add(_ExameToxicologico.Parameters.Sequencia_Etx, Sequencia_Etx)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        'Parte fixa da Declaração SQL
        sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        'A partie que obtem a cláusula WHERE
        wherePrimaryKey = MyBase.GetWherePrimaryKey()
        ' wherePrimaryKey was still empty when the fixed SELECT part was assembled, so the key
        ' condition from GetWherePrimaryKey is attached only here; the final text is the
        ' declaration, then SELECT * FROM [ExameToxicologico] WHERE, then the condition.
        Return MyBase.LoadFromSql(sql + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function


    ''' <summary>
    ''' Cache behind ColumnNamesCOM; created on first call and reused afterwards, so each entity
    ''' hands out one ExameToxicologicoColumnNames instance.
    ''' </summary>
    Private si As ExameToxicologicoColumnNames
    Public Function ColumnNamesCOM() As ExameToxicologicoColumnNames
        If si Is Nothing Then
            si = New ExameToxicologicoColumnNames
        End If
        Return si
    End Function

#Region "Helper Methods"

    ''' <summary>
    ''' Typed accessors for the current row: each one resolves the column through GetField with its
    ''' cached slot and its literal name, then converts with the base GetX/SetX pair for the column
    ''' type. They do not check for null; the s_ properties below are the null-aware forms.
    ''' </summary>
    Public Overridable Property NumCapRH_Etx() As Integer
        Get
            Return CType(MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_Etx, "NumCapRH_Etx")), Integer)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_Etx, "NumCapRH_Etx"), Value)
        End Set
    End Property

    Public Overridable Property CodigoExame_Etx() As String
        Get
            Return CType(MyBase.GetString(MyBase.GetField(fields.CodigoExame_Etx, "CodigoExame_Etx")), String)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodigoExame_Etx, "CodigoExame_Etx"), Value)
        End Set
    End Property

    Public Overridable Property DataExame_Etx() As DateTime
        Get
            Return CType(MyBase.GetDateTime(MyBase.GetField(fields.DataExame_Etx, "DataExame_Etx")), DateTime)
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataExame_Etx, "DataExame_Etx"), Value)
        End Set
    End Property

    Public Overridable Property CodPesLaboratorio_Etx() As Integer
        Get
            Return CType(MyBase.GetInteger(MyBase.GetField(fields.CodPesLaboratorio_Etx, "CodPesLaboratorio_Etx")), Integer)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPesLaboratorio_Etx, "CodPesLaboratorio_Etx"), Value)
        End Set
    End Property

    Public Overridable Property CRMcMed_Etx() As String
        Get
            Return CType(MyBase.GetString(MyBase.GetField(fields.CRMcMed_Etx, "CRMcMed_Etx")), String)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CRMcMed_Etx, "CRMcMed_Etx"), Value)
        End Set
    End Property

    Public Overridable Property UFcMed_Etx() As String
        Get
            Return CType(MyBase.GetString(MyBase.GetField(fields.UFcMed_Etx, "UFcMed_Etx")), String)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UFcMed_Etx, "UFcMed_Etx"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_Etx() As String
        Get
            Return CType(MyBase.GetString(MyBase.GetField(fields.UsrCad_Etx, "UsrCad_Etx")), String)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_Etx, "UsrCad_Etx"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_Etx() As DateTime
        Get
            Return CType(MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Etx, "DataCad_Etx")), DateTime)
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Etx, "DataCad_Etx"), Value)
        End Set
    End Property

    Public Overridable Property Sequencia_Etx() As Integer
        Get
            Return CType(MyBase.GetInteger(MyBase.GetField(fields.Sequencia_Etx, "Sequencia_Etx")), Integer)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Sequencia_Etx, "Sequencia_Etx"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed to match the TinyInt parameter of the same column, so values above 255 cannot be
    ''' assigned through this property.
    ''' </summary>
    Public Overridable Property Anexos_Etx() As Byte
        Get
            Return CType(MyBase.GetByte(MyBase.GetField(fields.Anexos_Etx, "Anexos_Etx")), Byte)
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_Etx, "Anexos_Etx"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String form of NumCapRH_Etx: a null column reads as String.Empty, otherwise
    ''' GetIntegerAsString formats the stored value. Writing goes the other way, as the setter
    ''' shows.
    ''' </summary>
    Public Overridable Property s_NumCapRH_Etx() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCapRH_Etx) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_Etx, "NumCapRH_Etx"))
            End If
        End Get
        Set(ByVal Value As String)
            ' With VB's = operator on strings, Nothing compares equal to String.Empty, so both ""
            ' and Nothing make the column null.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCapRH_Etx)
            Else
                ' Non-empty text is converted by SetIntegerAsString and stored through the typed
                ' setter; for example "12" ends up as the Integer 12 in NumCapRH_Etx.
                Me.NumCapRH_Etx = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns, null and a stored empty string both read back as String.Empty through this
    ''' getter.
    ''' </summary>
    Public Overridable Property s_CodigoExame_Etx() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodigoExame_Etx) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoExame_Etx, "CodigoExame_Etx"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Assigning "" stores a null, never an empty string, so an empty code cannot be
            ' written through s_CodigoExame_Etx.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodigoExame_Etx)
            Else
                Me.CodigoExame_Etx = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataExame_Etx() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataExame_Etx) Then
                Return String.Empty
            Else
                ' Date text comes from GetDateTimeAsString; its format is set there, and
                ' s_DataExame_Etx's setter parses the text back with SetDateTimeAsString.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataExame_Etx, "DataExame_Etx"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataExame_Etx)
            Else
                ' Non-empty text is parsed by SetDateTimeAsString and then stored through the
                ' DateTime-typed DataExame_Etx property.
                Me.DataExame_Etx = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPesLaboratorio_Etx() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodPesLaboratorio_Etx) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesLaboratorio_Etx, "CodPesLaboratorio_Etx"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodPesLaboratorio_Etx)
            Else
                Me.CodPesLaboratorio_Etx = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CRMcMed_Etx() As String
        Get
            If Me.IsColumnNull(ColumnNames.CRMcMed_Etx) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CRMcMed_Etx, "CRMcMed_Etx"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CRMcMed_Etx)
            Else
                Me.CRMcMed_Etx = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UFcMed_Etx() As String
        Get
            If Me.IsColumnNull(ColumnNames.UFcMed_Etx) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UFcMed_Etx, "UFcMed_Etx"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UFcMed_Etx)
            Else
                Me.UFcMed_Etx = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_Etx() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_Etx) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Etx, "UsrCad_Etx"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_Etx)
            Else
                Me.UsrCad_Etx = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_Etx() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_Etx) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Etx, "DataCad_Etx"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_Etx)
            Else
                Me.DataCad_Etx = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String form of the second key column; writing "" here nulls part of the composite key of the
    ''' current row.
    ''' </summary>
    Public Overridable Property s_Sequencia_Etx() As String
        Get
            If Me.IsColumnNull(ColumnNames.Sequencia_Etx) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Sequencia_Etx, "Sequencia_Etx"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Sequencia_Etx)
            Else
                Me.Sequencia_Etx = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String form of the Byte column; GetByteAsString and SetByteAsString do the conversion, and
    ''' "" again means null.
    ''' </summary>
    Public Overridable Property s_Anexos_Etx() As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_Etx) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Etx, "Anexos_Etx"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Anexos_Etx)
            Else
                ' The converted text must fit a Byte (0 to 255) to pass through the typed setter.
                Me.Anexos_Etx = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on the first read of Where and kept for the entity's lifetime, so cached per-column
    ''' where parameters survive between reads.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Lazily builds one WhereClause bound to this entity; callers set conditions through its
    ''' column properties and clear them with WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created on the first read of Aggregate and kept thereafter, in the same way as _whereClause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Lazily builds one AggregateClause bound to this entity; AggregateClauseReset clears it.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Builds a positional INSERT from the parameter list. CreateParameters fills the command in a
    ''' fixed order, and the loop derives both the column list and one "?" per parameter from that
    ''' same collection, so columns and placeholders line up.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim parameters As New Text.StringBuilder
        Dim values As New Text.StringBuilder
        Dim command As UAUADODB.Command = New UAUADODB.CommandClass()
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        'Cria os parametros e atribuições ao comando
        CreateParameters(command)
        For Each parameter As UAUADODB.Parameter In command.Parameters
            ' Strips "@" and brackets the name: "@NumCapRH_Etx" becomes "[NumCapRH_Etx],". After
            ' ten parameters the builders hold ten bracketed names and "?,?,?,?,?,?,?,?,?,?," each
            ' with a trailing comma.
            parameters.Append("["c + parameter.Name.Replace("@", "") + "]"c + ","c)
            values.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma, giving INSERT INTO [ExameToxicologico]
        ' ([NumCapRH_Etx],...,[Anexos_Etx]) VALUES (?,...,?). CreateParameters always adds ten
        ' parameters, so neither builder is empty here.
        command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, parameters.ToString(0, parameters.Length - 1), values.ToString(0, values.Length - 1))
        Return command
    End Function

    ''' <summary>
    ''' Uses the same ten parameters in the same order as the insert; GetSQLUpdate derives the
    ''' statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        'Cria o Command
        Dim command As UAUADODB.Command = New UAUADODB.CommandClass()
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        'Cria os parametros e atribuições ao comando
        CreateParameters(command)

        'Cria a instrução sql
        command.CommandText = MyBase.GetSQLUpdate(command.Parameters)
        ' The command comes back with its text set; the parameters are bound through the
        ' collection filled by CreateParameters.
        Return command
    End Function

    ''' <summary>
    ''' Builds a parameterized DELETE on the composite key: the two key parameters are appended,
    ''' CriaDeclaracaoParametros turns them into the leading declaration text, and the DELETE with
    ''' GetWherePrimaryKey's condition is appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim parameters As New Text.StringBuilder()
        'Cria o Command e define o CommandType
        Dim command As UAUADODB.Command = New UAUADODB.CommandClass()
        ' Plain text command, since the declaration text and the DELETE are sent together as one
        ' batch.
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        'Cria a lista de parameters na ordem da clausula where para passar os valores para o comando
        command.Parameters.Append(_ExameToxicologico.Parameters.NumCapRH_Etx)
        ' Key order here, NumCapRH_Etx then Sequencia_Etx, matches LoadByPrimaryKey and
        ' GetPrimaryKeyFields.
        command.Parameters.Append(_ExameToxicologico.Parameters.Sequencia_Etx)

        'Cria os parameters e atribuições
        command.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(command)

        'Cria o comando de deleção
        command.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey
        ' The command text is the declaration followed by DELETE FROM [ExameToxicologico] WHERE
        ' and the key condition.
        Return command
    End Function

    ''' <summary>
    ''' Appends all ten column parameters in table order. GetInsertCommand builds its column list
    ''' from this order and GetUpdateCommand passes the same collection to GetSQLUpdate, so adding,
    ''' removing or reordering a column here changes both statements.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_ExameToxicologico.Parameters.NumCapRH_Etx)
        cmd.Parameters.Append(_ExameToxicologico.Parameters.CodigoExame_Etx)
        cmd.Parameters.Append(_ExameToxicologico.Parameters.DataExame_Etx)
        cmd.Parameters.Append(_ExameToxicologico.Parameters.CodPesLaboratorio_Etx)
        cmd.Parameters.Append(_ExameToxicologico.Parameters.CRMcMed_Etx)
        cmd.Parameters.Append(_ExameToxicologico.Parameters.UFcMed_Etx)
        cmd.Parameters.Append(_ExameToxicologico.Parameters.UsrCad_Etx)
        cmd.Parameters.Append(_ExameToxicologico.Parameters.DataCad_Etx)
        cmd.Parameters.Append(_ExameToxicologico.Parameters.Sequencia_Etx)
        cmd.Parameters.Append(_ExameToxicologico.Parameters.Anexos_Etx)

    End Sub
    ''' <summary>
    ''' Names the composite key, in the same order used by LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumCapRH_Etx", "Sequencia_Etx"}
    End Function


#End Region

#Region "Indexers"

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward; it
    ''' returns nothing. Index 0 or any negative value stays on the first row. Index 2 steps
    ''' twice, to the third row. An Index at or past RowCount steps RowCount - 1 times and
    ''' leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "Joins"

    ''' <summary>
    ''' Created on the first read of Joins and then registered once with the shared Query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' On first access creates the proxy and hands it to Query.SetJoins, so later reads return the
    ''' very list the query already holds; joins added through it need no further registration.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
#End Region

#Region "AddNew/Insert"
    ''' <summary>
    ''' Runs the not-null checks and rethrows any failure unchanged, so AddNew, Insert and Alter
    ''' stop before touching the row or the base class.
    ''' </summary>
    Private Sub ValidaDados(ByVal objExameToxicologicoInfo As ExameToxicologicoInfo)
        Try
            ValidaDadosNotNull(objExameToxicologicoInfo)
        Catch ex As Exception
            'Garantir que não ocorra problema no Begin/End/Commit Trans
            Throw
            'Fim Garantir que não ocorra problema no Begin/End/Commit Trans
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumCapRH_Etx As Integer, ByVal Sequencia_Etx As Integer)
    End Sub

    ''' <summary>
    ''' Collects the names of every missing required column into one comma-terminated list and
    ''' throws once, so a caller sees all four failures together instead of one at a time.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objExameToxicologicoInfo As ExameToxicologicoInfo)
        Dim NomeCampo As String = ""
        Try

            ' Text columns count as missing only when they are Nothing; an empty string passes
            ' this check.
            If objExameToxicologicoInfo.CodigoExame_Etx Is Nothing Then NomeCampo = NomeCampo + "CodigoExame_Etx,"
            ' Comparing with = Nothing tests against the property type's default value, so an
            ' unset date counts as missing; for a DateTime that is 1 January of year 1.
            If objExameToxicologicoInfo.DataExame_Etx = Nothing Then NomeCampo = NomeCampo + "DataExame_Etx,"
            If objExameToxicologicoInfo.UsrCad_Etx Is Nothing Then NomeCampo = NomeCampo + "UsrCad_Etx,"
            If objExameToxicologicoInfo.DataCad_Etx = Nothing Then NomeCampo = NomeCampo + "DataCad_Etx,"


            ' With CodigoExame_Etx and DataCad_Etx both missing, NomeCampo is
            ' "CodigoExame_Etx,DataCad_Etx," with its trailing comma, and that string goes to the
            ' exception.
            If Not NomeCampo = "" Then
                ' The first argument is passed as an empty string; the field list travels as the
                ' second.
                Throw New ExceptionValoresInvalidos("", NomeCampo)
            End If
        Catch ex As Exception
            'Garantir que não ocorra problema no Begin/End/Commit Trans
            Throw
            'Fim Garantir que não ocorra problema no Begin/End/Commit Trans
        End Try
    End Sub


    ''' <summary>
    ''' Validates the Info object, then writes it into the loaded rows as an in-memory upsert: if a
    ''' row with the same key is already loaded it is overwritten in place, otherwise a new row is
    ''' added first. Columns marked null in the Info object become null in the row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objExameToxicologicoInfo As ExameToxicologicoInfo)
        Try
            ValidaDados(objExameToxicologicoInfo)
            'Unique Primary Key
            ' '"Se já naõ existir" problema de KEY
            If Me.RowCount <> 0 Then
                ' Searches the loaded rows for the Info object's key; an empty set skips this
                ' search and adds a row directly.
                Me.FindByPrimaryKey(objExameToxicologicoInfo)
                ' EOF after the search means no loaded row has this key, so a new one is added;
                ' otherwise the cursor stays on the found row and the assignments below overwrite
                ' it.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The key columns and the four required columns are copied without a null check, since
            ' ValidaDados has already rejected the required ones when missing.
            Me.NumCapRH_Etx = objExameToxicologicoInfo.NumCapRH_Etx
            Me.CodigoExame_Etx = objExameToxicologicoInfo.CodigoExame_Etx
            Me.DataExame_Etx = objExameToxicologicoInfo.DataExame_Etx
            ' Nullable columns are copied only when the Info object does not mark them null;
            ' otherwise the row's column is set null explicitly, so a value left over from an
            ' overwritten row does not survive.
            If objExameToxicologicoInfo.IsColumnNull(objExameToxicologicoInfo.ColumnNames().CodPesLaboratorio_Etx) Then
                Me.SetColumnNull(objExameToxicologicoInfo.ColumnNames().CodPesLaboratorio_Etx)
            Else
                Me.CodPesLaboratorio_Etx = objExameToxicologicoInfo.CodPesLaboratorio_Etx
            End If
            If objExameToxicologicoInfo.IsColumnNull(objExameToxicologicoInfo.ColumnNames().CRMcMed_Etx) Then
                Me.SetColumnNull(objExameToxicologicoInfo.ColumnNames().CRMcMed_Etx)
            Else
                Me.CRMcMed_Etx = objExameToxicologicoInfo.CRMcMed_Etx
            End If
            If objExameToxicologicoInfo.IsColumnNull(objExameToxicologicoInfo.ColumnNames().UFcMed_Etx) Then
                Me.SetColumnNull(objExameToxicologicoInfo.ColumnNames().UFcMed_Etx)
            Else
                Me.UFcMed_Etx = objExameToxicologicoInfo.UFcMed_Etx
            End If
            Me.UsrCad_Etx = objExameToxicologicoInfo.UsrCad_Etx
            Me.DataCad_Etx = objExameToxicologicoInfo.DataCad_Etx
            ' Sequencia_Etx is assigned here, after the search above has used it; on an
            ' overwritten row it keeps the same value.
            Me.Sequencia_Etx = objExameToxicologicoInfo.Sequencia_Etx
            If objExameToxicologicoInfo.IsColumnNull(objExameToxicologicoInfo.ColumnNames().Anexos_Etx) Then
                Me.SetColumnNull(objExameToxicologicoInfo.ColumnNames().Anexos_Etx)
            Else
                Me.Anexos_Etx = objExameToxicologicoInfo.Anexos_Etx
            End If
        Catch ex As Exception

            'Garantir que não ocorra problema no Begin/End/Commit Trans
            Throw
            'Fim Garantir que não ocorra problema no Begin/End/Commit Trans
        End Try

    End Sub

    ''' <summary>
    ''' Validates first, so an Info object missing a required column never reaches MyBase.Insert.
    ''' </summary>
    Public Sub Insert(ByVal objExameToxicologicoInfo As ExameToxicologicoInfo)
        Try
            ValidaDados(objExameToxicologicoInfo)
            MyBase.Insert(objExameToxicologicoInfo)
        Catch ex As Exception

            'Garantir que não ocorra problema no Begin/End/Commit Trans
            Throw
            'Fim Garantir que não ocorra problema no Begin/End/Commit Trans
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Same validate-then-delegate order as Insert, ending in MyBase.Alter.
    ''' </summary>
    Public Sub Alter(ByVal objExameToxicologicoInfo As ExameToxicologicoInfo)

        Try
            ValidaDados(objExameToxicologicoInfo)
            MyBase.Alter(objExameToxicologicoInfo)
        Catch ex As Exception

            'Garantir que não ocorra problema no Begin/End/Commit Trans
            Throw
            'Fim Garantir que não ocorra problema no Begin/End/Commit Trans
        End Try

    End Sub

#Region "Delete"

    ''' <summary>
    ''' Convenience overload: wraps the two key values in an Info object and delegates to
    ''' Delete(info), which does the real work.
    ''' </summary>
    Public Sub Delete(ByVal NumCapRH_Etx As Integer, ByVal Sequencia_Etx As Integer)

        Try
            ValidaDELETE(NumCapRH_Etx, Sequencia_Etx)
            ' Only the two key fields are set; the rest of the Info object keeps its defaults,
            ' which is all Delete(info) reads.
            Dim objExameToxicologicoInfo As New ExameToxicologicoInfo()
            ' Campo Unique
            objExameToxicologicoInfo.NumCapRH_Etx = NumCapRH_Etx
            objExameToxicologicoInfo.Sequencia_Etx = Sequencia_Etx
            Me.Delete(objExameToxicologicoInfo)

        Catch ex As Exception

            'Garantir que não ocorra problema no Begin/End/Commit Trans
            Throw
            'Fim Garantir que não ocorra problema no Begin/End/Commit Trans
        End Try

    End Sub

    ''' <summary>
    ''' Calls the base Delete and then, if rows are loaded, also removes the row with the same key
    ''' from the in-memory set while keeping the caller's cursor position and filter.
    ''' </summary>
    Public Sub Delete(ByVal objExameToxicologicoInfo As ExameToxicologicoInfo)
        Dim objExameToxicologico As ExameToxicologico = New ExameToxicologico()
        Try
            ValidaDELETE(objExameToxicologicoInfo.NumCapRH_Etx, objExameToxicologicoInfo.Sequencia_Etx)
            ' Runs before the local removal; if it throws, the catch rethrows and the loaded rows
            ' are left untouched.
            MyBase.Delete(objExameToxicologicoInfo)
            'Teste se estamos excluindo algum registro
            If Me.RowCount <> 0 Then
                'Armazena a posição atual
                Me.ArmazenarPosicaoEFiltro()

                ' A separate Info object carrying only the key is used for the search, so the
                ' caller's object is not changed.
                Dim tempObj As New ExameToxicologicoInfo
                'Antes de Deletarmos devemos ler o registro que vamos deletar
                'para que ele não fique parado no EOF
                tempObj.NumCapRH_Etx = objExameToxicologicoInfo.NumCapRH_Etx
                tempObj.Sequencia_Etx = objExameToxicologicoInfo.Sequencia_Etx

                ' Moves the cursor to the loaded row with this key, or to EOF when no such row is
                ' loaded.
                Me.FindByPrimaryKey(tempObj)

                'Teste para Ver se não excluimos o últimos registro do recordset
                If Not DefaultView.EOF Then
                    ' Skipped at EOF, that is when the key is not among the loaded rows; only the
                    ' current row is affected.
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Applies the change to the current row only, the one just deleted from the
                    ' view.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                'Recupera a posição inicial
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception

            'Garantir que não ocorra problema no Begin/End/Commit Trans
            Throw
            'Fim Garantir que não ocorra problema no Begin/End/Commit Trans
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Copies the current row into a new Info object. Nothing is copied when the view is at
    ''' BOF or EOF, with no current row; the object then comes back with its defaults. A null
    ''' nullable column is not copied, so its Info field keeps its default.
    ''' </summary>
    Public Function GetInfoData() As ExameToxicologicoInfo
        Dim objExameToxicologicoInfo As New ExameToxicologicoInfo()
        ' Both EOF and BOF are checked, so an empty set or a cursor moved before the first row
        ' yields an Info object holding only defaults.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objExameToxicologicoInfo.NumCapRH_Etx = Me.NumCapRH_Etx
            objExameToxicologicoInfo.CodigoExame_Etx = Me.CodigoExame_Etx
            objExameToxicologicoInfo.DataExame_Etx = Me.DataExame_Etx
            If Not Me.IsColumnNull(ColumnNames.CodPesLaboratorio_Etx) Then
                objExameToxicologicoInfo.CodPesLaboratorio_Etx = Me.CodPesLaboratorio_Etx
            End If
            If Not Me.IsColumnNull(ColumnNames.CRMcMed_Etx) Then
                objExameToxicologicoInfo.CRMcMed_Etx = Me.CRMcMed_Etx
            End If
            If Not Me.IsColumnNull(ColumnNames.UFcMed_Etx) Then
                objExameToxicologicoInfo.UFcMed_Etx = Me.UFcMed_Etx
            End If
            ' UsrCad_Etx and DataCad_Etx are read without a null check, like the other columns
            ' ValidaDadosNotNull requires.
            objExameToxicologicoInfo.UsrCad_Etx = Me.UsrCad_Etx
            objExameToxicologicoInfo.DataCad_Etx = Me.DataCad_Etx
            objExameToxicologicoInfo.Sequencia_Etx = Me.Sequencia_Etx
            If Not Me.IsColumnNull(ColumnNames.Anexos_Etx) Then
                objExameToxicologicoInfo.Anexos_Etx = Me.Anexos_Etx
            End If
        End If
        Return objExameToxicologicoInfo
    End Function

#Region "WhereClause"
    ''' <summary>
    ''' Per-column where builder bound to one entity. Column properties return a cached
    ''' WhereParameter, created once through TearOff and registered with the entity's Query at that
    ''' moment; WhereClauseReset drops the caches and flushes the query's where list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' TearOff is created once per WhereClause and holds a back-reference to it so it can reach
        ''' the entity's Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property
        Private _tearOff As TearOffWhereParameter

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumCapRH_Etx() As WhereParameter
                Get
                    ' Registration happens inside this getter, so simply reading the property adds
                    ' a condition to the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_Etx, Parameters.NumCapRH_Etx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoExame_Etx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoExame_Etx, Parameters.CodigoExame_Etx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataExame_Etx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataExame_Etx, Parameters.DataExame_Etx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesLaboratorio_Etx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesLaboratorio_Etx, Parameters.CodPesLaboratorio_Etx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CRMcMed_Etx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CRMcMed_Etx, Parameters.CRMcMed_Etx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UFcMed_Etx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UFcMed_Etx, Parameters.UFcMed_Etx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Etx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Etx, Parameters.UsrCad_Etx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Etx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Etx, Parameters.DataCad_Etx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Sequencia_Etx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Sequencia_Etx, Parameters.Sequencia_Etx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Etx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Etx, Parameters.Anexos_Etx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Cached form: the first read registers one parameter through TearOff, and later reads
        ''' return that same object until WhereClauseReset; for a second condition on this column,
        ''' use TearOff.NumCapRH_Etx instead.
        ''' </summary>
        Public ReadOnly Property NumCapRH_Etx() As WhereParameter
            Get
                If _NumCapRH_Etx_W Is Nothing Then
                    _NumCapRH_Etx_W = TearOff.NumCapRH_Etx
                End If
                Return _NumCapRH_Etx_W
            End Get
        End Property
        Public ReadOnly Property CodigoExame_Etx() As WhereParameter
            Get
                If _CodigoExame_Etx_W Is Nothing Then
                    _CodigoExame_Etx_W = TearOff.CodigoExame_Etx
                End If
                Return _CodigoExame_Etx_W
            End Get
        End Property
        Public ReadOnly Property DataExame_Etx() As WhereParameter
            Get
                If _DataExame_Etx_W Is Nothing Then
                    _DataExame_Etx_W = TearOff.DataExame_Etx
                End If
                Return _DataExame_Etx_W
            End Get
        End Property
        Public ReadOnly Property CodPesLaboratorio_Etx() As WhereParameter
            Get
                If _CodPesLaboratorio_Etx_W Is Nothing Then
                    _CodPesLaboratorio_Etx_W = TearOff.CodPesLaboratorio_Etx
                End If
                Return _CodPesLaboratorio_Etx_W
            End Get
        End Property
        Public ReadOnly Property CRMcMed_Etx() As WhereParameter
            Get
                If _CRMcMed_Etx_W Is Nothing Then
                    _CRMcMed_Etx_W = TearOff.CRMcMed_Etx
                End If
                Return _CRMcMed_Etx_W
            End Get
        End Property
        Public ReadOnly Property UFcMed_Etx() As WhereParameter
            Get
                If _UFcMed_Etx_W Is Nothing Then
                    _UFcMed_Etx_W = TearOff.UFcMed_Etx
                End If
                Return _UFcMed_Etx_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_Etx() As WhereParameter
            Get
                If _UsrCad_Etx_W Is Nothing Then
                    _UsrCad_Etx_W = TearOff.UsrCad_Etx
                End If
                Return _UsrCad_Etx_W
            End Get
        End Property
        Public ReadOnly Property DataCad_Etx() As WhereParameter
            Get
                If _DataCad_Etx_W Is Nothing Then
                    _DataCad_Etx_W = TearOff.DataCad_Etx
                End If
                Return _DataCad_Etx_W
            End Get
        End Property
        Public ReadOnly Property Sequencia_Etx() As WhereParameter
            Get
                If _Sequencia_Etx_W Is Nothing Then
                    _Sequencia_Etx_W = TearOff.Sequencia_Etx
                End If
                Return _Sequencia_Etx_W
            End Get
        End Property
        Public ReadOnly Property Anexos_Etx() As WhereParameter
            Get
                If _Anexos_Etx_W Is Nothing Then
                    _Anexos_Etx_W = TearOff.Anexos_Etx
                End If
                Return _Anexos_Etx_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed: clearing only the query would leave cached parameters that are no
        ''' longer registered, and clearing only the caches would leave old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _NumCapRH_Etx_W = Nothing
            _CodigoExame_Etx_W = Nothing
            _DataExame_Etx_W = Nothing
            _CodPesLaboratorio_Etx_W = Nothing
            _CRMcMed_Etx_W = Nothing
            _UFcMed_Etx_W = Nothing
            _UsrCad_Etx_W = Nothing
            _DataCad_Etx_W = Nothing
            _Sequencia_Etx_W = Nothing
            _Anexos_Etx_W = Nothing
            ' Empties the where list of the entity's shared Query, including parameters registered
            ' through TearOff that were never cached here.
            Me._entity.Query.FlushWhereParameters()
        End Sub
        Private _NumCapRH_Etx_W As WhereParameter = Nothing
        Private _CodigoExame_Etx_W As WhereParameter = Nothing
        Private _DataExame_Etx_W As WhereParameter = Nothing
        Private _CodPesLaboratorio_Etx_W As WhereParameter = Nothing
        Private _CRMcMed_Etx_W As WhereParameter = Nothing
        Private _UFcMed_Etx_W As WhereParameter = Nothing
        Private _UsrCad_Etx_W As WhereParameter = Nothing
        Private _DataCad_Etx_W As WhereParameter = Nothing
        Private _Sequencia_Etx_W As WhereParameter = Nothing
        Private _Anexos_Etx_W As WhereParameter = Nothing
        ''' <summary>
        ''' The entity whose Query and QuerySource every where parameter is registered with.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

#End Region

#Region "Aggregate Parameters"

    ''' <summary>
    ''' Aggregate counterpart of WhereClause: cached column properties create an AggregateParameter
    ''' through TearOff on first read and register it with the entity's Query, and
    ''' AggregateClauseReset clears both the caches and the query's aggregate list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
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

        Private _tearOff As TearOffAggregateParameter

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Unlike the where tear-off, registration is by parameter alone, without QuerySource.
            ''' </summary>
            Public ReadOnly Property NumCapRH_Etx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_Etx, Parameters.NumCapRH_Etx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoExame_Etx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoExame_Etx, Parameters.CodigoExame_Etx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataExame_Etx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataExame_Etx, Parameters.DataExame_Etx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesLaboratorio_Etx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesLaboratorio_Etx, Parameters.CodPesLaboratorio_Etx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CRMcMed_Etx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CRMcMed_Etx, Parameters.CRMcMed_Etx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UFcMed_Etx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UFcMed_Etx, Parameters.UFcMed_Etx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Etx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Etx, Parameters.UsrCad_Etx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Etx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Etx, Parameters.DataCad_Etx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Sequencia_Etx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_Etx, Parameters.Sequencia_Etx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Etx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Etx, Parameters.Anexos_Etx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' First read registers one aggregate through TearOff; later reads return the same object
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumCapRH_Etx() As AggregateParameter
            Get
                If _NumCapRH_Etx_W Is Nothing Then
                    _NumCapRH_Etx_W = TearOff.NumCapRH_Etx
                End If
                Return _NumCapRH_Etx_W
            End Get
        End Property

        Public ReadOnly Property CodigoExame_Etx() As AggregateParameter
            Get
                If _CodigoExame_Etx_W Is Nothing Then
                    _CodigoExame_Etx_W = TearOff.CodigoExame_Etx
                End If
                Return _CodigoExame_Etx_W
            End Get
        End Property

        Public ReadOnly Property DataExame_Etx() As AggregateParameter
            Get
                If _DataExame_Etx_W Is Nothing Then
                    _DataExame_Etx_W = TearOff.DataExame_Etx
                End If
                Return _DataExame_Etx_W
            End Get
        End Property

        Public ReadOnly Property CodPesLaboratorio_Etx() As AggregateParameter
            Get
                If _CodPesLaboratorio_Etx_W Is Nothing Then
                    _CodPesLaboratorio_Etx_W = TearOff.CodPesLaboratorio_Etx
                End If
                Return _CodPesLaboratorio_Etx_W
            End Get
        End Property

        Public ReadOnly Property CRMcMed_Etx() As AggregateParameter
            Get
                If _CRMcMed_Etx_W Is Nothing Then
                    _CRMcMed_Etx_W = TearOff.CRMcMed_Etx
                End If
                Return _CRMcMed_Etx_W
            End Get
        End Property

        Public ReadOnly Property UFcMed_Etx() As AggregateParameter
            Get
                If _UFcMed_Etx_W Is Nothing Then
                    _UFcMed_Etx_W = TearOff.UFcMed_Etx
                End If
                Return _UFcMed_Etx_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Etx() As AggregateParameter
            Get
                If _UsrCad_Etx_W Is Nothing Then
                    _UsrCad_Etx_W = TearOff.UsrCad_Etx
                End If
                Return _UsrCad_Etx_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Etx() As AggregateParameter
            Get
                If _DataCad_Etx_W Is Nothing Then
                    _DataCad_Etx_W = TearOff.DataCad_Etx
                End If
                Return _DataCad_Etx_W
            End Get
        End Property

        Public ReadOnly Property Sequencia_Etx() As AggregateParameter
            Get
                If _Sequencia_Etx_W Is Nothing Then
                    _Sequencia_Etx_W = TearOff.Sequencia_Etx
                End If
                Return _Sequencia_Etx_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Etx() As AggregateParameter
            Get
                If _Anexos_Etx_W Is Nothing Then
                    _Anexos_Etx_W = TearOff.Anexos_Etx
                End If
                Return _Anexos_Etx_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the ten cached aggregates and then flushes the query's aggregate list, so none of
        ''' the cached objects stays reachable while no longer registered.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumCapRH_Etx_W = Nothing
            _CodigoExame_Etx_W = Nothing
            _DataExame_Etx_W = Nothing
            _CodPesLaboratorio_Etx_W = Nothing
            _CRMcMed_Etx_W = Nothing
            _UFcMed_Etx_W = Nothing
            _UsrCad_Etx_W = Nothing
            _DataCad_Etx_W = Nothing
            _Sequencia_Etx_W = Nothing
            _Anexos_Etx_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _NumCapRH_Etx_W As AggregateParameter = Nothing
        Private _CodigoExame_Etx_W As AggregateParameter = Nothing
        Private _DataExame_Etx_W As AggregateParameter = Nothing
        Private _CodPesLaboratorio_Etx_W As AggregateParameter = Nothing
        Private _CRMcMed_Etx_W As AggregateParameter = Nothing
        Private _UFcMed_Etx_W As AggregateParameter = Nothing
        Private _UsrCad_Etx_W As AggregateParameter = Nothing
        Private _DataCad_Etx_W As AggregateParameter = Nothing
        Private _Sequencia_Etx_W As AggregateParameter = Nothing
        Private _Anexos_Etx_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Entity whose Query receives every aggregate parameter.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter and offers per-column join conditions on it. Conditions are kept in
    ''' the JoinParameter's JoinConditions dictionary keyed by column name, so asking twice for the
    ''' same column returns the existing condition instead of adding another.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause, around the same JoinParameter; it does not hold the
        ''' JoinClause itself.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a result column taken from the joined table; the name is passed through unchanged.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Empties the dictionary and the ten cached fields together; clearing only the dictionary
        ''' would leave the column properties returning conditions that are no longer part of the
        ''' join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumCapRH_Etx_J = Nothing
            Me._CodigoExame_Etx_J = Nothing
            Me._DataExame_Etx_J = Nothing
            Me._CodPesLaboratorio_Etx_J = Nothing
            Me._CRMcMed_Etx_J = Nothing
            Me._UFcMed_Etx_J = Nothing
            Me._UsrCad_Etx_J = Nothing
            Me._DataCad_Etx_J = Nothing
            Me._Sequencia_Etx_J = Nothing
            Me._Anexos_Etx_J = Nothing
        End Sub

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property first looks up the column in
        ''' JoinConditions and creates and adds a new Equal condition only when none exists, so
        ''' repeated reads reuse one condition per column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCapRH_Etx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_Etx) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumCapRH_Etx)
                    Else
                        ' Passes the literal "ExameToxicologico", the same text the entity
                        ' constructor puts in QuerySource; the condition is keyed by the bare
                        ' column name.
                        where = New JoinCondition(ColumnNames.NumCapRH_Etx, Parameters.NumCapRH_Etx, "", WhereParameter.Operand.Equal, False, Nothing, "ExameToxicologico")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoExame_Etx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoExame_Etx) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CodigoExame_Etx)
                    Else
                        where = New JoinCondition(ColumnNames.CodigoExame_Etx, Parameters.CodigoExame_Etx, "", WhereParameter.Operand.Equal, False, Nothing, "ExameToxicologico")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataExame_Etx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataExame_Etx) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataExame_Etx)
                    Else
                        where = New JoinCondition(ColumnNames.DataExame_Etx, Parameters.DataExame_Etx, "", WhereParameter.Operand.Equal, False, Nothing, "ExameToxicologico")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesLaboratorio_Etx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPesLaboratorio_Etx) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CodPesLaboratorio_Etx)
                    Else
                        where = New JoinCondition(ColumnNames.CodPesLaboratorio_Etx, Parameters.CodPesLaboratorio_Etx, "", WhereParameter.Operand.Equal, False, Nothing, "ExameToxicologico")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CRMcMed_Etx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CRMcMed_Etx) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CRMcMed_Etx)
                    Else
                        where = New JoinCondition(ColumnNames.CRMcMed_Etx, Parameters.CRMcMed_Etx, "", WhereParameter.Operand.Equal, False, Nothing, "ExameToxicologico")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UFcMed_Etx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UFcMed_Etx) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UFcMed_Etx)
                    Else
                        where = New JoinCondition(ColumnNames.UFcMed_Etx, Parameters.UFcMed_Etx, "", WhereParameter.Operand.Equal, False, Nothing, "ExameToxicologico")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Etx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Etx) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_Etx)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_Etx, Parameters.UsrCad_Etx, "", WhereParameter.Operand.Equal, False, Nothing, "ExameToxicologico")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Etx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Etx) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_Etx)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_Etx, Parameters.DataCad_Etx, "", WhereParameter.Operand.Equal, False, Nothing, "ExameToxicologico")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Sequencia_Etx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Sequencia_Etx) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Sequencia_Etx)
                    Else
                        where = New JoinCondition(ColumnNames.Sequencia_Etx, Parameters.Sequencia_Etx, "", WhereParameter.Operand.Equal, False, Nothing, "ExameToxicologico")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Etx() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Etx) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Anexos_Etx)
                    Else
                        where = New JoinCondition(ColumnNames.Anexos_Etx, Parameters.Anexos_Etx, "", WhereParameter.Operand.Equal, False, Nothing, "ExameToxicologico")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Adds a condition keyed by a column name derived from ColumnParameter. With
        ''' FromJoinClause Nothing the key is the bare name; otherwise it is qualified by that
        ''' clause's joined alias. An existing condition under the same key is returned as is, and
        ''' the Operand argument is then ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim _colname As String
            ' Bare name: "@CodPesLaboratorio_Etx" gives CodPesLaboratorio_Etx, the same key the
            ' tear-off properties use, so the two paths share one dictionary entry per column.
            If FromJoinClause Is Nothing Then
                _colname = ColumnParameter.Name.Replace("@", "")
            Else
                ' Qualified name: with alias L and "@CodPesLaboratorio_Etx" the key is
                ' [L].[CodPesLaboratorio_Etx], which never collides with the bare keys above.
                _colname = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(_colname) Then
                Return Me._joinparameter.JoinConditions.Item(_colname)
            Else
                ' Passes Nothing where the tear-off passes the table literal.
                Dim result As New JoinCondition(_colname, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(result)
                Return result
            End If

        End Function

        ''' <summary>
        ''' Cached per JoinClause instance; since JoinsProxy.Item builds a new JoinClause on every
        ''' lookup, this cache starts empty on each lookup, and the shared dictionary in TearOff is
        ''' what actually keeps one condition per column.
        ''' </summary>
        Public ReadOnly Property NumCapRH_Etx() As JoinCondition
            Get
                If Me._NumCapRH_Etx_J Is Nothing Then
                    Me._NumCapRH_Etx_J = Me.TearOff.NumCapRH_Etx
                End If
                Return Me._NumCapRH_Etx_J
            End Get

        End Property

        Public ReadOnly Property CodigoExame_Etx() As JoinCondition
            Get
                If Me._CodigoExame_Etx_J Is Nothing Then
                    Me._CodigoExame_Etx_J = Me.TearOff.CodigoExame_Etx
                End If
                Return Me._CodigoExame_Etx_J
            End Get

        End Property

        Public ReadOnly Property DataExame_Etx() As JoinCondition
            Get
                If Me._DataExame_Etx_J Is Nothing Then
                    Me._DataExame_Etx_J = Me.TearOff.DataExame_Etx
                End If
                Return Me._DataExame_Etx_J
            End Get

        End Property

        Public ReadOnly Property CodPesLaboratorio_Etx() As JoinCondition
            Get
                If Me._CodPesLaboratorio_Etx_J Is Nothing Then
                    Me._CodPesLaboratorio_Etx_J = Me.TearOff.CodPesLaboratorio_Etx
                End If
                Return Me._CodPesLaboratorio_Etx_J
            End Get

        End Property

        Public ReadOnly Property CRMcMed_Etx() As JoinCondition
            Get
                If Me._CRMcMed_Etx_J Is Nothing Then
                    Me._CRMcMed_Etx_J = Me.TearOff.CRMcMed_Etx
                End If
                Return Me._CRMcMed_Etx_J
            End Get

        End Property

        Public ReadOnly Property UFcMed_Etx() As JoinCondition
            Get
                If Me._UFcMed_Etx_J Is Nothing Then
                    Me._UFcMed_Etx_J = Me.TearOff.UFcMed_Etx
                End If
                Return Me._UFcMed_Etx_J
            End Get

        End Property

        Public ReadOnly Property UsrCad_Etx() As JoinCondition
            Get
                If Me._UsrCad_Etx_J Is Nothing Then
                    Me._UsrCad_Etx_J = Me.TearOff.UsrCad_Etx
                End If
                Return Me._UsrCad_Etx_J
            End Get

        End Property

        Public ReadOnly Property DataCad_Etx() As JoinCondition
            Get
                If Me._DataCad_Etx_J Is Nothing Then
                    Me._DataCad_Etx_J = Me.TearOff.DataCad_Etx
                End If
                Return Me._DataCad_Etx_J
            End Get

        End Property

        Public ReadOnly Property Sequencia_Etx() As JoinCondition
            Get
                If Me._Sequencia_Etx_J Is Nothing Then
                    Me._Sequencia_Etx_J = Me.TearOff.Sequencia_Etx
                End If
                Return Me._Sequencia_Etx_J
            End Get

        End Property

        Public ReadOnly Property Anexos_Etx() As JoinCondition
            Get
                If Me._Anexos_Etx_J Is Nothing Then
                    Me._Anexos_Etx_J = Me.TearOff.Anexos_Etx
                End If
                Return Me._Anexos_Etx_J
            End Get

        End Property


        Private _NumCapRH_Etx_J As JoinCondition = Nothing
        Private _CodigoExame_Etx_J As JoinCondition = Nothing
        Private _DataExame_Etx_J As JoinCondition = Nothing
        Private _CodPesLaboratorio_Etx_J As JoinCondition = Nothing
        Private _CRMcMed_Etx_J As JoinCondition = Nothing
        Private _UFcMed_Etx_J As JoinCondition = Nothing
        Private _UsrCad_Etx_J As JoinCondition = Nothing
        Private _DataCad_Etx_J As JoinCondition = Nothing
        Private _Sequencia_Etx_J As JoinCondition = Nothing
        Private _Anexos_Etx_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped join; TearOff, AddResultColumn, ClearResultColumn and AddJoinCondition all
        ''' work on it.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' Join list handed to Query.SetJoins by the Joins property; its indexer returns typed
    ''' JoinClause wrappers instead of raw JoinParameter objects.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer and returns Nothing for an alias not in the list, so callers
        ''' must check before using the result.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As Talledex.UAU.Repositorio._ExameToxicologico.JoinClause
            Get
                If Contains(JoinedAlias) Then
                    ' A new wrapper around the stored JoinParameter on every call; the conditions
                    ' live in that JoinParameter, so they are still visible through any later
                    ' wrapper.
                    Return New Talledex.UAU.Repositorio._ExameToxicologico.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get

        End Property

    End Class

#End Region

End Class
