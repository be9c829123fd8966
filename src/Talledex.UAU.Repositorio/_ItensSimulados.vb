' Maps the ItensSimulados table onto a SqlClientEntity: typed and text properties read and write
' the thirteen columns of the current row, LoadAll and LoadByPrimaryKey fill the rows, and the
' Get*Command overrides supply the INSERT, UPDATE and DELETE text that the base class runs. Six
' columns form the key. Those same six appear in GetPrimaryKeyFields, LoadByPrimaryKey,
' GetDeleteCommand and both Delete overloads. Where, Aggregate and Joins are created lazily, and
' they register conditions in the entity's Query as their properties are read. AddNew, Insert and
' Alter validate an ItensSimuladosInfo and pass it on or copy its values into the row, and
' GetInfoData copies the current row back out.
#Region "Imports"
Imports System
Imports System.Text
Imports System.Data
Imports System.Collections.Specialized
Imports System.Security.Permissions
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports System.ComponentModel

#End Region

''' <summary>
''' Business of ItensSimulados
''' </summary>
Public MustInherit Class _ItensSimulados
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Holds one Field slot per column. Each typed property hands its slot to GetField together
    ''' with the matching ColumnNames constant. No code in this class assigns these slots directly,
    ''' so they start as Nothing.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Created on the first read of Where and reused afterwards, so the where parameters cached in
    ''' it last until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate and reused afterwards, so its cached aggregate
    ''' parameters last until AggregateClauseReset.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on the first read of Joins, which also registers it once with Query.SetJoins. Every
    ''' later read returns this same list.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Filled on the first call to ColumnNamesCOM and returned by every later call.
    ''' </summary>
    Private _columnNamesCom As ItensSimuladosColumnNames
#End Region

#Region "Constructor"
    Public Sub New()
        ' Every statement in this class names the table through QuerySource: LoadAll,
        ' LoadByPrimaryKey, the INSERT and DELETE text, and each where parameter the tear-off
        ' registers. LoadAll uses the name without square brackets, and the others wrap it in
        ' them.
        Me.QuerySource = "ItensSimulados"
    End Sub

    Public Overrides Sub AddNew()
        ' Only forwards to the base class. The overload that takes ItensSimuladosInfo calls
        ' MyBase.AddNew directly, so code added here would not run on that path.
        MyBase.AddNew()
    End Sub
#End Region

#Region "Load"
    Public Function LoadAll() As Boolean
        ' The list stays Nothing, so no parameters go with the statement and it selects every row
        ' of the table.
        Dim lista As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lista, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows whose six key columns equal the arguments and returns whatever the base
    ''' LoadFromSql returns. The argument order is CodForn, CodIns, Condicao, cotacao, Empresa,
    ''' NumSimu. That is the same order as GetPrimaryKeyFields and the key-based Delete overload, so
    ''' one positional argument list serves all three.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(CodForn_Sim As Int32, CodIns_Sim As String, Condicao_Sim As Byte, cotacao_sim As Int32, Empresa_sim As Int16, NumSimu_sim As Int16) As Boolean
        ' Each entry pairs a Parameter object from the Parameters class with its value. The result
        ' of CriaDeclaracaoParametros for this list is placed in front of the SELECT, and
        ' LoadFromSql receives the same list.
        Dim lista As New ListDictionary
        Dim whereSql As String = ""
        ' The entries go in the order Empresa, Cotacao, NumSimu, CodIns, CodForn, Condicao. That
        ' matches GetDeleteCommand but not GetPrimaryKeyFields, so a key column added or removed
        ' must be changed in all three places.
        lista.Add(Parameters.Empresa_sim, Empresa_sim)
        lista.Add(Parameters.Cotacao_sim, cotacao_sim)
        lista.Add(Parameters.NumSimu_sim, NumSimu_sim)
        lista.Add(Parameters.CodIns_Sim, CodIns_Sim)
        lista.Add(Parameters.CodForn_Sim, CodForn_Sim)
        lista.Add(Parameters.Condicao_Sim, Condicao_Sim)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(lista)
        ' whereSql is still empty when this line runs, so sql ends with "WHERE ". The key
        ' predicate comes from GetWherePrimaryKey on the next line and is joined on only in the
        ' LoadFromSql call.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        whereSql = MyBase.GetWherePrimaryKey()
        ' The declaration text, the SELECT and the key predicate become one text command. It runs
        ' with the same parameter list the declaration was built from.
        Return MyBase.LoadFromSql(sql & whereSql, lista, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns one ItensSimuladosColumnNames per entity, created on the first call. It exposes the
    ''' column names as instance properties, because the ColumnNames class is marked
    ''' ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensSimuladosColumnNames
        If _columnNamesCom Is Nothing Then
            _columnNamesCom = New ItensSimuladosColumnNames
        End If
        Return _columnNamesCom
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' Each typed property reads and writes the current row through the base Get/Set pair for its
    ''' column type, locating the column by its MyFields slot and its ColumnNames constant. No NULL
    ''' test is made at this level. Callers that must tell NULL apart use IsColumnNull or the
    ''' matching s_ property.
    ''' </summary>
    Public Overridable Property Empresa_sim() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_sim, ColumnNames.Empresa_sim))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_sim, ColumnNames.Empresa_sim), Value)
        End Set
    End Property

    ''' <summary>
    ''' Key column typed Integer here, which LoadByPrimaryKey and Delete take as Int32. Its
    ''' parameter is declared with SqlDbType.Int.
    ''' </summary>
    Public Overridable Property Cotacao_sim() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Cotacao_sim, ColumnNames.Cotacao_sim))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Cotacao_sim, ColumnNames.Cotacao_sim), Value)
        End Set
    End Property

    ''' <summary>
    ''' Key column typed Short, which LoadByPrimaryKey and Delete take as Int16. Its parameter is
    ''' declared SmallInt.
    ''' </summary>
    Public Overridable Property NumSimu_sim() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumSimu_sim, ColumnNames.NumSimu_sim))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumSimu_sim, ColumnNames.NumSimu_sim), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only key column held as text. Parameters.CodIns_Sim declares it VarChar with size 10,
    ''' and ValidaDadosNotNull rejects an Info whose CodIns_Sim is Nothing. An empty string written
    ''' here is stored as an empty string, unlike a write through s_CodIns_Sim.
    ''' </summary>
    Public Overridable Property CodIns_Sim() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodIns_Sim, ColumnNames.CodIns_Sim))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodIns_Sim, ColumnNames.CodIns_Sim), Value)
        End Set
    End Property

    ''' <summary>
    ''' Key column typed Integer. AddNew and GetInfoData copy it without a NULL test, like the other
    ''' key columns.
    ''' </summary>
    Public Overridable Property CodForn_Sim() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_Sim, ColumnNames.CodForn_Sim))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodForn_Sim, ColumnNames.CodForn_Sim), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte key column, declared TinyInt in Parameters. It is the last of the six key columns in
    ''' GetPrimaryKeyFields order.
    ''' </summary>
    Public Overridable Property Condicao_Sim() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Condicao_Sim, ColumnNames.Condicao_Sim))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Condicao_Sim, ColumnNames.Condicao_Sim), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column that may be NULL. AddNew copies a NULL across and GetInfoData skips it when
    ''' NULL. Its parameter uses DataTypeEnum.adDouble with the extra arguments 18 and 6, as do
    ''' Preco_Sim and Ipi_Sim.
    ''' </summary>
    Public Overridable Property QtdeSimu_Sim() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QtdeSimu_Sim, ColumnNames.QtdeSimu_Sim))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.QtdeSimu_Sim, ColumnNames.QtdeSimu_Sim), Value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other non-key columns, AddNew and GetInfoData copy this one as a plain value with
    ''' no IsColumnNull check.
    ''' </summary>
    Public Overridable Property Aprovado_Sim() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Aprovado_Sim, ColumnNames.Aprovado_Sim))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Aprovado_Sim, ColumnNames.Aprovado_Sim), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable Double column, handled with an IsColumnNull check in both AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property Preco_Sim() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Preco_Sim, ColumnNames.Preco_Sim))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Preco_Sim, ColumnNames.Preco_Sim), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable Double column, declared the same way as Preco_Sim and QtdeSimu_Sim in Parameters.
    ''' </summary>
    Public Overridable Property Ipi_Sim() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Ipi_Sim, ColumnNames.Ipi_Sim))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Ipi_Sim, ColumnNames.Ipi_Sim), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable Integer column. AddNew and GetInfoData test it with IsColumnNull before copying.
    ''' </summary>
    Public Overridable Property Contrato_sim() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_sim, ColumnNames.Contrato_sim))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_sim, ColumnNames.Contrato_sim), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable Integer column, copied the same way as Contrato_sim.
    ''' </summary>
    Public Overridable Property NumAditivo_sim() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumAditivo_sim, ColumnNames.NumAditivo_sim))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumAditivo_sim, ColumnNames.NumAditivo_sim), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable Byte column. It is the last one CreateParameters appends, so it is also the last
    ''' column in the INSERT list.
    ''' </summary>
    Public Overridable Property Anexos_Sim() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Sim, ColumnNames.Anexos_Sim))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_Sim, ColumnNames.Anexos_Sim), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' Text view of Empresa_sim. A NULL column reads as String.Empty, and writing String.Empty sets
    ''' the column to NULL, so empty text and NULL are the same thing through this property. VB
    ''' string equality treats Nothing as equal to String.Empty, so assigning Nothing also stores
    ''' NULL. Any other text is converted by SetShortAsString and assigned through the typed
    ''' property. Example: after s_Empresa_sim = "" the column is NULL and a read returns "". After
    ''' s_Empresa_sim = "3" the value goes through Empresa_sim.
    ''' </summary>
    Public Overridable Property s_Empresa_sim() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_sim) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_sim, ColumnNames.Empresa_sim))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_sim)
            Else
                Me.Empresa_sim = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-to-empty mapping as s_Empresa_sim, converting through the Integer helpers. Writing
    ''' "" clears one of the six key columns to NULL.
    ''' </summary>
    Public Overridable Property s_Cotacao_sim() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Cotacao_sim) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cotacao_sim, ColumnNames.Cotacao_sim))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Cotacao_sim)
            Else
                Me.Cotacao_sim = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key column in Short form. Empty text or Nothing sets NULL, and other text goes through
    ''' SetShortAsString and then NumSimu_sim.
    ''' </summary>
    Public Overridable Property s_NumSimu_sim() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumSimu_sim) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumSimu_sim, ColumnNames.NumSimu_sim))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumSimu_sim)
            Else
                Me.NumSimu_sim = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Through this property an empty code can never be stored as text: "" and Nothing both become
    ''' NULL. The typed CodIns_Sim must be used to keep an empty string.
    ''' </summary>
    Public Overridable Property s_CodIns_Sim() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodIns_Sim) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_Sim, ColumnNames.CodIns_Sim))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodIns_Sim)
            Else
                Me.CodIns_Sim = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer key column. A NULL reads back as "" rather than as a number, so callers cannot tell
    ''' a NULL apart from an empty write by reading this property alone.
    ''' </summary>
    Public Overridable Property s_CodForn_Sim() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodForn_Sim) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_Sim, ColumnNames.CodForn_Sim))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodForn_Sim)
            Else
                Me.CodForn_Sim = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte conversions through GetByteAsString and SetByteAsString. The empty-text rule is the
    ''' same as for the other s_ properties.
    ''' </summary>
    Public Overridable Property s_Condicao_Sim() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Condicao_Sim) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Condicao_Sim, ColumnNames.Condicao_Sim))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Condicao_Sim)
            Else
                Me.Condicao_Sim = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads convert through GetDoubleAsString, so the text returned follows that base method's
    ''' formatting. Non-empty text goes through SetDoubleAsString and then the typed QtdeSimu_Sim.
    ''' </summary>
    Public Overridable Property s_QtdeSimu_Sim() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.QtdeSimu_Sim) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeSimu_Sim, ColumnNames.QtdeSimu_Sim))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.QtdeSimu_Sim)
            Else
                Me.QtdeSimu_Sim = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty text or Nothing writes NULL here. The typed Aprovado_Sim and the Info copy paths never
    ''' produce a NULL for this column.
    ''' </summary>
    Public Overridable Property s_Aprovado_Sim() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Aprovado_Sim) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Aprovado_Sim, ColumnNames.Aprovado_Sim))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Aprovado_Sim)
            Else
                Me.Aprovado_Sim = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Double handling as s_QtdeSimu_Sim. An empty string stores NULL, which GetInfoData then
    ''' leaves out of the Info.
    ''' </summary>
    Public Overridable Property s_Preco_Sim() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Preco_Sim) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_Sim, ColumnNames.Preco_Sim))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Preco_Sim)
            Else
                Me.Preco_Sim = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Double handling as s_Preco_Sim.
    ''' </summary>
    Public Overridable Property s_Ipi_Sim() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Ipi_Sim) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Ipi_Sim, ColumnNames.Ipi_Sim))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Ipi_Sim)
            Else
                Me.Ipi_Sim = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer text view. An empty string stores NULL, and GetInfoData skips the column when it is
    ''' NULL.
    ''' </summary>
    Public Overridable Property s_Contrato_sim() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Contrato_sim) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_sim, ColumnNames.Contrato_sim))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Contrato_sim)
            Else
                Me.Contrato_sim = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Integer handling as s_Contrato_sim.
    ''' </summary>
    Public Overridable Property s_NumAditivo_sim() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumAditivo_sim) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAditivo_sim, ColumnNames.NumAditivo_sim))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumAditivo_sim)
            Else
                Me.NumAditivo_sim = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte text view for the last column. Empty text or Nothing stores NULL.
    ''' </summary>
    Public Overridable Property s_Anexos_Sim() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_Sim) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Sim, ColumnNames.Anexos_Sim))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_Sim)
            Else
                Me.Anexos_Sim = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Private MyFields Class"
    ''' <summary>
    ''' One Field per column, read by GetField in every typed property. A new column needs a slot
    ''' here, typed and s_ properties, a Parameters entry, a ColumnNames constant and an append in
    ''' CreateParameters. Without the CreateParameters append it is left out of the INSERT and
    ''' UPDATE text.
    ''' </summary>
    Private Class MyFields
        Private _Empresa_sim As Field
        Private _Cotacao_sim As Field
        Private _NumSimu_sim As Field
        Private _CodIns_Sim As Field
        Private _CodForn_Sim As Field
        Private _Condicao_Sim As Field
        Private _QtdeSimu_Sim As Field
        Private _Aprovado_Sim As Field
        Private _Preco_Sim As Field
        Private _Ipi_Sim As Field
        Private _Contrato_sim As Field
        Private _NumAditivo_sim As Field
        Private _Anexos_Sim As Field

        Public Property Empresa_sim() As Field
            Get
                Return _Empresa_sim
            End Get
            Set(ByVal Value As Field)
                _Empresa_sim = Value
            End Set
        End Property
        Public Property Cotacao_sim() As Field
            Get
                Return _Cotacao_sim
            End Get
            Set(ByVal Value As Field)
                _Cotacao_sim = Value
            End Set
        End Property
        Public Property NumSimu_sim() As Field
            Get
                Return _NumSimu_sim
            End Get
            Set(ByVal Value As Field)
                _NumSimu_sim = Value
            End Set
        End Property
        Public Property CodIns_Sim() As Field
            Get
                Return _CodIns_Sim
            End Get
            Set(ByVal Value As Field)
                _CodIns_Sim = Value
            End Set
        End Property
        Public Property CodForn_Sim() As Field
            Get
                Return _CodForn_Sim
            End Get
            Set(ByVal Value As Field)
                _CodForn_Sim = Value
            End Set
        End Property
        Public Property Condicao_Sim() As Field
            Get
                Return _Condicao_Sim
            End Get
            Set(ByVal Value As Field)
                _Condicao_Sim = Value
            End Set
        End Property
        Public Property QtdeSimu_Sim() As Field
            Get
                Return _QtdeSimu_Sim
            End Get
            Set(ByVal Value As Field)
                _QtdeSimu_Sim = Value
            End Set
        End Property
        Public Property Aprovado_Sim() As Field
            Get
                Return _Aprovado_Sim
            End Get
            Set(ByVal Value As Field)
                _Aprovado_Sim = Value
            End Set
        End Property
        Public Property Preco_Sim() As Field
            Get
                Return _Preco_Sim
            End Get
            Set(ByVal Value As Field)
                _Preco_Sim = Value
            End Set
        End Property
        Public Property Ipi_Sim() As Field
            Get
                Return _Ipi_Sim
            End Get
            Set(ByVal Value As Field)
                _Ipi_Sim = Value
            End Set
        End Property
        Public Property Contrato_sim() As Field
            Get
                Return _Contrato_sim
            End Get
            Set(ByVal Value As Field)
                _Contrato_sim = Value
            End Set
        End Property
        Public Property NumAditivo_sim() As Field
            Get
                Return _NumAditivo_sim
            End Get
            Set(ByVal Value As Field)
                _NumAditivo_sim = Value
            End Set
        End Property
        Public Property Anexos_Sim() As Field
            Get
                Return _Anexos_Sim
            End Get
            Set(ByVal Value As Field)
                _Anexos_Sim = Value
            End Set
        End Property
    End Class
#End Region

#Region "Protected"
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass
        Dim Colunas As New StringBuilder
        Dim param As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The placeholders are positional, so the nth "?" binds to the nth parameter in
        ' cmd.Parameters. This loop writes the column names in that same order, which keeps each
        ' column next to its value.
        For Each p As Parameter In cmd.Parameters
            Colunas.Append("[")
            Colunas.Append(p.Name.Replace("@", ""))
            Colunas.Append("],")
            param.Append("?,")
        Next
        ' ToString(0, Length - 1) cuts the trailing comma from each list. CreateParameters always
        ' appends thirteen parameters, so neither builder is empty here. With none, Length - 1
        ' would be -1 and ToString would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, Colunas.ToString(0, Colunas.Length - 1), param.ToString(0, param.Length - 1))

        Return cmd
    End Function
    ''' <summary>
    ''' All thirteen parameters are appended before GetSQLUpdate reads cmd.Parameters. The statement
    ''' text it returns therefore sees the parameters in the order CreateParameters uses.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function
    ''' <summary>
    ''' Appends only the six key parameters, in the same order as LoadByPrimaryKey's list. The text
    ''' starts with what CriaDeclaracaoParametros returns for cmd and continues with DELETE FROM
    ''' [ItensSimulados] WHERE and the GetWherePrimaryKey predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim cmd As Command = New CommandClass

        Dim Where As New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_sim)
        cmd.Parameters.Append(Parameters.Cotacao_sim)
        cmd.Parameters.Append(Parameters.NumSimu_sim)
        cmd.Parameters.Append(Parameters.CodIns_Sim)
        cmd.Parameters.Append(Parameters.CodForn_Sim)
        cmd.Parameters.Append(Parameters.Condicao_Sim)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd

    End Function
    ''' <summary>
    ''' Appends all thirteen parameters, the six key columns first and then the rest.
    ''' GetInsertCommand and GetUpdateCommand both depend on it. Each Parameters property calls
    ''' CriaADODBAParameter on every read instead of returning a stored value.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_sim)
        cmd.Parameters.Append(Parameters.Cotacao_sim)
        cmd.Parameters.Append(Parameters.NumSimu_sim)
        cmd.Parameters.Append(Parameters.CodIns_Sim)
        cmd.Parameters.Append(Parameters.CodForn_Sim)
        cmd.Parameters.Append(Parameters.Condicao_Sim)
        cmd.Parameters.Append(Parameters.QtdeSimu_Sim)
        cmd.Parameters.Append(Parameters.Aprovado_Sim)
        cmd.Parameters.Append(Parameters.Preco_Sim)
        cmd.Parameters.Append(Parameters.Ipi_Sim)
        cmd.Parameters.Append(Parameters.Contrato_sim)
        cmd.Parameters.Append(Parameters.NumAditivo_sim)
        cmd.Parameters.Append(Parameters.Anexos_Sim)

    End Sub

    ''' <summary>
    ''' Lists the key columns in the order CodForn, CodIns, Condicao, Cotacao, Empresa, NumSimu.
    ''' That matches the parameters of LoadByPrimaryKey and Delete but differs from the order in
    ''' LoadByPrimaryKey's list and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.CodForn_Sim, ColumnNames.CodIns_Sim, ColumnNames.Condicao_Sim, ColumnNames.Cotacao_sim, ColumnNames.Empresa_sim, ColumnNames.NumSimu_sim}
    End Function

#End Region

#Region "Where Clause Class"
    ''' <summary>
    ''' Builds equality filters in the entity's Query. A column property registers a WhereParameter
    ''' on its first read and returns that same object afterwards, so reading Where.Preco_Sim twice
    ''' adds one condition. Reading TearOff.Preco_Sim twice adds two, so TearOff is how one column
    ''' gets more than one condition. WhereClauseReset drops the cache and flushes every where
    ''' parameter from Query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' This entity's Query receives every parameter registered here. Its QuerySource names the
        ''' table in each registration.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

        ''' <summary>
        ''' Created once for each WhereClause. It keeps a reference back to this clause, so its
        ''' properties can reach _entity.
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
        ''' Each property creates a new WhereParameter with the Equal operand, registers it in Query
        ''' under the entity's QuerySource, and returns it. Nothing is cached here, so every read
        ''' adds one more condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_sim() As WhereParameter
                Get
                    ' The column constant names the column, and a new Parameters object carries
                    ' the "@"-prefixed name and the type.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_sim, Parameters.Empresa_sim, WhereParameter.Operand.Equal)
                    ' Registration happens inside a property getter. Evaluating this property
                    ' anywhere, a debugger watch window included, adds a condition to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cotacao_sim() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cotacao_sim, Parameters.Cotacao_sim, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSimu_sim() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSimu_sim, Parameters.NumSimu_sim, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIns_Sim() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_Sim, Parameters.CodIns_Sim, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_Sim() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_Sim, Parameters.CodForn_Sim, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Condicao_Sim() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Condicao_Sim, Parameters.Condicao_Sim, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeSimu_Sim() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeSimu_Sim, Parameters.QtdeSimu_Sim, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Aprovado_Sim() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Aprovado_Sim, Parameters.Aprovado_Sim, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Preco_Sim() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_Sim, Parameters.Preco_Sim, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ipi_Sim() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ipi_Sim, Parameters.Ipi_Sim, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_sim() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_sim, Parameters.Contrato_sim, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAditivo_sim() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAditivo_sim, Parameters.NumAditivo_sim, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Sim() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Sim, Parameters.Anexos_Sim, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set only by the constructor. The getters reach the entity through _clause._entity.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Caches the first WhereParameter obtained through TearOff. Later reads return it without
        ''' registering again, until WhereClauseReset sets the field back to Nothing. The other
        ''' column properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_sim() As WhereParameter
            Get
                If _Empresa_sim_W Is Nothing Then
                    _Empresa_sim_W = TearOff.Empresa_sim
                End If
                Return _Empresa_sim_W
            End Get
        End Property

        Public ReadOnly Property Cotacao_sim() As WhereParameter
            Get
                If _Cotacao_sim_W Is Nothing Then
                    _Cotacao_sim_W = TearOff.Cotacao_sim
                End If
                Return _Cotacao_sim_W
            End Get
        End Property

        Public ReadOnly Property NumSimu_sim() As WhereParameter
            Get
                If _NumSimu_sim_W Is Nothing Then
                    _NumSimu_sim_W = TearOff.NumSimu_sim
                End If
                Return _NumSimu_sim_W
            End Get
        End Property

        Public ReadOnly Property CodIns_Sim() As WhereParameter
            Get
                If _CodIns_Sim_W Is Nothing Then
                    _CodIns_Sim_W = TearOff.CodIns_Sim
                End If
                Return _CodIns_Sim_W
            End Get
        End Property

        Public ReadOnly Property CodForn_Sim() As WhereParameter
            Get
                If _CodForn_Sim_W Is Nothing Then
                    _CodForn_Sim_W = TearOff.CodForn_Sim
                End If
                Return _CodForn_Sim_W
            End Get
        End Property

        Public ReadOnly Property Condicao_Sim() As WhereParameter
            Get
                If _Condicao_Sim_W Is Nothing Then
                    _Condicao_Sim_W = TearOff.Condicao_Sim
                End If
                Return _Condicao_Sim_W
            End Get
        End Property

        Public ReadOnly Property QtdeSimu_Sim() As WhereParameter
            Get
                If _QtdeSimu_Sim_W Is Nothing Then
                    _QtdeSimu_Sim_W = TearOff.QtdeSimu_Sim
                End If
                Return _QtdeSimu_Sim_W
            End Get
        End Property

        Public ReadOnly Property Aprovado_Sim() As WhereParameter
            Get
                If _Aprovado_Sim_W Is Nothing Then
                    _Aprovado_Sim_W = TearOff.Aprovado_Sim
                End If
                Return _Aprovado_Sim_W
            End Get
        End Property

        Public ReadOnly Property Preco_Sim() As WhereParameter
            Get
                If _Preco_Sim_W Is Nothing Then
                    _Preco_Sim_W = TearOff.Preco_Sim
                End If
                Return _Preco_Sim_W
            End Get
        End Property

        Public ReadOnly Property Ipi_Sim() As WhereParameter
            Get
                If _Ipi_Sim_W Is Nothing Then
                    _Ipi_Sim_W = TearOff.Ipi_Sim
                End If
                Return _Ipi_Sim_W
            End Get
        End Property

        Public ReadOnly Property Contrato_sim() As WhereParameter
            Get
                If _Contrato_sim_W Is Nothing Then
                    _Contrato_sim_W = TearOff.Contrato_sim
                End If
                Return _Contrato_sim_W
            End Get
        End Property

        Public ReadOnly Property NumAditivo_sim() As WhereParameter
            Get
                If _NumAditivo_sim_W Is Nothing Then
                    _NumAditivo_sim_W = TearOff.NumAditivo_sim
                End If
                Return _NumAditivo_sim_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Sim() As WhereParameter
            Get
                If _Anexos_Sim_W Is Nothing Then
                    _Anexos_Sim_W = TearOff.Anexos_Sim
                End If
                Return _Anexos_Sim_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column, filled lazily by the properties above. WhereClauseReset
        ''' clears all of them together.
        ''' </summary>
        Private _Empresa_sim_W As WhereParameter = Nothing
        Private _Cotacao_sim_W As WhereParameter = Nothing
        Private _NumSimu_sim_W As WhereParameter = Nothing
        Private _CodIns_Sim_W As WhereParameter = Nothing
        Private _CodForn_Sim_W As WhereParameter = Nothing
        Private _Condicao_Sim_W As WhereParameter = Nothing
        Private _QtdeSimu_Sim_W As WhereParameter = Nothing
        Private _Aprovado_Sim_W As WhereParameter = Nothing
        Private _Preco_Sim_W As WhereParameter = Nothing
        Private _Ipi_Sim_W As WhereParameter = Nothing
        Private _Contrato_sim_W As WhereParameter = Nothing
        Private _NumAditivo_sim_W As WhereParameter = Nothing
        Private _Anexos_Sim_W As WhereParameter = Nothing


        ''' <summary>
        ''' Clears every cache slot and then flushes Query, so the next read of a column property
        ''' registers a new parameter. Clearing only the cache would leave the old conditions in
        ''' Query. Flushing only Query would leave the properties returning parameters that Query no
        ''' longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_sim_W = Nothing
            _Cotacao_sim_W = Nothing
            _NumSimu_sim_W = Nothing
            _CodIns_Sim_W = Nothing
            _CodForn_Sim_W = Nothing
            _Condicao_Sim_W = Nothing
            _QtdeSimu_Sim_W = Nothing
            _Aprovado_Sim_W = Nothing
            _Preco_Sim_W = Nothing
            _Ipi_Sim_W = Nothing
            _Contrato_sim_W = Nothing
            _NumAditivo_sim_W = Nothing
            _Anexos_Sim_W = Nothing
            _entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created once per entity with Me as its target, so all of its conditions go into this
    ''' entity's Query.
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
    ''' Works like WhereClause for aggregate parameters. TearOff registers a new AggregateParameter
    ''' in Query on each read, the column properties cache the first one, and AggregateClauseReset
    ''' clears the caches and flushes Query's aggregate parameters. No operand and no QuerySource
    ''' are passed when registering.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

        ''' <summary>
        ''' Created once for each AggregateClause and given this clause, so its properties reach
        ''' _entity through it.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_sim() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_sim, Parameters.Empresa_sim)
                    ' The parameter joins Query as soon as the property is read, so each read of a
                    ' TearOff property adds another aggregate parameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cotacao_sim() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cotacao_sim, Parameters.Cotacao_sim)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSimu_sim() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSimu_sim, Parameters.NumSimu_sim)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIns_Sim() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_Sim, Parameters.CodIns_Sim)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_Sim() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_Sim, Parameters.CodForn_Sim)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Condicao_Sim() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Condicao_Sim, Parameters.Condicao_Sim)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeSimu_Sim() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeSimu_Sim, Parameters.QtdeSimu_Sim)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Aprovado_Sim() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Aprovado_Sim, Parameters.Aprovado_Sim)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Preco_Sim() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_Sim, Parameters.Preco_Sim)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ipi_Sim() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ipi_Sim, Parameters.Ipi_Sim)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_sim() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_sim, Parameters.Contrato_sim)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAditivo_sim() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAditivo_sim, Parameters.NumAditivo_sim)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Sim() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Sim, Parameters.Anexos_Sim)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set only by the constructor. It is the path to the owning entity's Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Returns the cached AggregateParameter. It obtains and registers one through TearOff only
        ''' on the first read after construction or after AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_sim() As AggregateParameter
            Get
                If _Empresa_sim_W Is Nothing Then
                    _Empresa_sim_W = TearOff.Empresa_sim
                End If
                Return _Empresa_sim_W
            End Get
        End Property

        Public ReadOnly Property Cotacao_sim() As AggregateParameter
            Get
                If _Cotacao_sim_W Is Nothing Then
                    _Cotacao_sim_W = TearOff.Cotacao_sim
                End If
                Return _Cotacao_sim_W
            End Get
        End Property

        Public ReadOnly Property NumSimu_sim() As AggregateParameter
            Get
                If _NumSimu_sim_W Is Nothing Then
                    _NumSimu_sim_W = TearOff.NumSimu_sim
                End If
                Return _NumSimu_sim_W
            End Get
        End Property

        Public ReadOnly Property CodIns_Sim() As AggregateParameter
            Get
                If _CodIns_Sim_W Is Nothing Then
                    _CodIns_Sim_W = TearOff.CodIns_Sim
                End If
                Return _CodIns_Sim_W
            End Get
        End Property

        Public ReadOnly Property CodForn_Sim() As AggregateParameter
            Get
                If _CodForn_Sim_W Is Nothing Then
                    _CodForn_Sim_W = TearOff.CodForn_Sim
                End If
                Return _CodForn_Sim_W
            End Get
        End Property

        Public ReadOnly Property Condicao_Sim() As AggregateParameter
            Get
                If _Condicao_Sim_W Is Nothing Then
                    _Condicao_Sim_W = TearOff.Condicao_Sim
                End If
                Return _Condicao_Sim_W
            End Get
        End Property

        Public ReadOnly Property QtdeSimu_Sim() As AggregateParameter
            Get
                If _QtdeSimu_Sim_W Is Nothing Then
                    _QtdeSimu_Sim_W = TearOff.QtdeSimu_Sim
                End If
                Return _QtdeSimu_Sim_W
            End Get
        End Property

        Public ReadOnly Property Aprovado_Sim() As AggregateParameter
            Get
                If _Aprovado_Sim_W Is Nothing Then
                    _Aprovado_Sim_W = TearOff.Aprovado_Sim
                End If
                Return _Aprovado_Sim_W
            End Get
        End Property

        Public ReadOnly Property Preco_Sim() As AggregateParameter
            Get
                If _Preco_Sim_W Is Nothing Then
                    _Preco_Sim_W = TearOff.Preco_Sim
                End If
                Return _Preco_Sim_W
            End Get
        End Property

        Public ReadOnly Property Ipi_Sim() As AggregateParameter
            Get
                If _Ipi_Sim_W Is Nothing Then
                    _Ipi_Sim_W = TearOff.Ipi_Sim
                End If
                Return _Ipi_Sim_W
            End Get
        End Property

        Public ReadOnly Property Contrato_sim() As AggregateParameter
            Get
                If _Contrato_sim_W Is Nothing Then
                    _Contrato_sim_W = TearOff.Contrato_sim
                End If
                Return _Contrato_sim_W
            End Get
        End Property

        Public ReadOnly Property NumAditivo_sim() As AggregateParameter
            Get
                If _NumAditivo_sim_W Is Nothing Then
                    _NumAditivo_sim_W = TearOff.NumAditivo_sim
                End If
                Return _NumAditivo_sim_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Sim() As AggregateParameter
            Get
                If _Anexos_Sim_W Is Nothing Then
                    _Anexos_Sim_W = TearOff.Anexos_Sim
                End If
                Return _Anexos_Sim_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches, all emptied together by AggregateClauseReset.
        ''' </summary>
        Private _Empresa_sim_W As AggregateParameter = Nothing
        Private _Cotacao_sim_W As AggregateParameter = Nothing
        Private _NumSimu_sim_W As AggregateParameter = Nothing
        Private _CodIns_Sim_W As AggregateParameter = Nothing
        Private _CodForn_Sim_W As AggregateParameter = Nothing
        Private _Condicao_Sim_W As AggregateParameter = Nothing
        Private _QtdeSimu_Sim_W As AggregateParameter = Nothing
        Private _Aprovado_Sim_W As AggregateParameter = Nothing
        Private _Preco_Sim_W As AggregateParameter = Nothing
        Private _Ipi_Sim_W As AggregateParameter = Nothing
        Private _Contrato_sim_W As AggregateParameter = Nothing
        Private _NumAditivo_sim_W As AggregateParameter = Nothing
        Private _Anexos_Sim_W As AggregateParameter = Nothing


        ''' <summary>
        ''' Clears the caches first and then calls FlushAggregateParameters, so no property keeps
        ''' returning a parameter that Query has dropped.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_sim_W = Nothing
            _Cotacao_sim_W = Nothing
            _NumSimu_sim_W = Nothing
            _CodIns_Sim_W = Nothing
            _CodForn_Sim_W = Nothing
            _Condicao_Sim_W = Nothing
            _QtdeSimu_Sim_W = Nothing
            _Aprovado_Sim_W = Nothing
            _Preco_Sim_W = Nothing
            _Ipi_Sim_W = Nothing
            _Contrato_sim_W = Nothing
            _NumAditivo_sim_W = Nothing
            _Anexos_Sim_W = Nothing
            _entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once and reused, so cached aggregate parameters persist across reads of Aggregate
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
#End Region

#Region "Dynamic Query Propertys"
    ''' <summary>
    ''' Wraps one JoinParameter and edits its JoinConditions dictionary, which is keyed by column
    ''' text. JoinsProxy builds a new JoinClause on every indexer read, so the _J caches live only
    ''' as long as the JoinClause the caller holds. The conditions themselves stay in the shared
    ''' JoinParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off receives the JoinParameter itself rather than this JoinClause, so its
        ''' properties and AddJoinCondition write to the same dictionary.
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
        ''' Passes the name straight to the JoinParameter, which keeps the list of result columns
        ''' taken from the joined table. ClearResultColumn empties that list.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)

            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the dictionary and every _J cache together. Clearing only the dictionary would
        ''' leave the properties returning conditions that are no longer in it. It is Protected, so
        ''' only derived classes can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_sim_J = Nothing
            Me._Cotacao_sim_J = Nothing
            Me._NumSimu_sim_J = Nothing
            Me._CodIns_Sim_J = Nothing
            Me._CodForn_Sim_J = Nothing
            Me._Condicao_Sim_J = Nothing
            Me._QtdeSimu_Sim_J = Nothing
            Me._Aprovado_Sim_J = Nothing
            Me._Preco_Sim_J = Nothing
            Me._Ipi_Sim_J = Nothing
            Me._Contrato_sim_J = Nothing
            Me._NumAditivo_sim_J = Nothing
            Me._Anexos_Sim_J = Nothing

        End Sub

        ''' <summary>
        ''' Finds or adds a join condition for ColumnParameter. The key is the parameter name
        ''' without "@", qualified by the other join's alias when FromJoinClause is given. Example:
        ''' with JoinedAlias F and Parameters.CodForn_Sim the key is [F].[CodForn_Sim]. With
        ''' FromJoinClause Nothing it is CodForn_Sim, the same key the CodForn_Sim tear-off property
        ''' uses, so both return one shared condition.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            Dim joinCond As JoinCondition
            Dim colName As String

            If FromJoinClause Is Nothing Then

                colName = ColumnParameter.Name.Replace("@", "")

            Else

                colName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + ".[" + ColumnParameter.Name.Replace("@", "") + "]"

            End If

            ' An existing condition is returned unchanged. Operand takes effect only when the
            ' condition is first created, so a second call with another operand leaves the first
            ' one in place.
            If Me._joinparameter.JoinConditions.ContainsKey(colName) Then

                joinCond = Me._joinparameter.JoinConditions(colName)

            Else

                ' The condition is built with Nothing as the last constructor argument, while the
                ' tear-off properties pass the table name ItensSimulados there.
                joinCond = New JoinCondition(colName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCond)

            End If

            Return joinCond

        End Function

        ''' <summary>
        ''' Caches the condition returned by TearOff. Because the tear-off already finds existing
        ''' conditions by key, this cache only saves the lookup, and ClearJoinConditions resets it.
        ''' </summary>
        Public ReadOnly Property Empresa_sim() As JoinCondition
            Get
                If _Empresa_sim_J Is Nothing Then
                    _Empresa_sim_J = TearOff.Empresa_sim
                End If
                Return _Empresa_sim_J
            End Get
        End Property

        Public ReadOnly Property Cotacao_sim() As JoinCondition
            Get
                If _Cotacao_sim_J Is Nothing Then
                    _Cotacao_sim_J = TearOff.Cotacao_sim
                End If
                Return _Cotacao_sim_J
            End Get
        End Property

        Public ReadOnly Property NumSimu_sim() As JoinCondition
            Get
                If _NumSimu_sim_J Is Nothing Then
                    _NumSimu_sim_J = TearOff.NumSimu_sim
                End If
                Return _NumSimu_sim_J
            End Get
        End Property

        Public ReadOnly Property CodIns_Sim() As JoinCondition
            Get
                If _CodIns_Sim_J Is Nothing Then
                    _CodIns_Sim_J = TearOff.CodIns_Sim
                End If
                Return _CodIns_Sim_J
            End Get
        End Property

        Public ReadOnly Property CodForn_Sim() As JoinCondition
            Get
                If _CodForn_Sim_J Is Nothing Then
                    _CodForn_Sim_J = TearOff.CodForn_Sim
                End If
                Return _CodForn_Sim_J
            End Get
        End Property

        Public ReadOnly Property Condicao_Sim() As JoinCondition
            Get
                If _Condicao_Sim_J Is Nothing Then
                    _Condicao_Sim_J = TearOff.Condicao_Sim
                End If
                Return _Condicao_Sim_J
            End Get
        End Property

        Public ReadOnly Property QtdeSimu_Sim() As JoinCondition
            Get
                If _QtdeSimu_Sim_J Is Nothing Then
                    _QtdeSimu_Sim_J = TearOff.QtdeSimu_Sim
                End If
                Return _QtdeSimu_Sim_J
            End Get
        End Property

        Public ReadOnly Property Aprovado_Sim() As JoinCondition
            Get
                If _Aprovado_Sim_J Is Nothing Then
                    _Aprovado_Sim_J = TearOff.Aprovado_Sim
                End If
                Return _Aprovado_Sim_J
            End Get
        End Property

        Public ReadOnly Property Preco_Sim() As JoinCondition
            Get
                If _Preco_Sim_J Is Nothing Then
                    _Preco_Sim_J = TearOff.Preco_Sim
                End If
                Return _Preco_Sim_J
            End Get
        End Property

        Public ReadOnly Property Ipi_Sim() As JoinCondition
            Get
                If _Ipi_Sim_J Is Nothing Then
                    _Ipi_Sim_J = TearOff.Ipi_Sim
                End If
                Return _Ipi_Sim_J
            End Get
        End Property

        Public ReadOnly Property Contrato_sim() As JoinCondition
            Get
                If _Contrato_sim_J Is Nothing Then
                    _Contrato_sim_J = TearOff.Contrato_sim
                End If
                Return _Contrato_sim_J
            End Get
        End Property

        Public ReadOnly Property NumAditivo_sim() As JoinCondition
            Get
                If _NumAditivo_sim_J Is Nothing Then
                    _NumAditivo_sim_J = TearOff.NumAditivo_sim
                End If
                Return _NumAditivo_sim_J
            End Get
        End Property

        Public ReadOnly Property Anexos_Sim() As JoinCondition
            Get
                If _Anexos_Sim_J Is Nothing Then
                    _Anexos_Sim_J = TearOff.Anexos_Sim
                End If
                Return _Anexos_Sim_J
            End Get
        End Property

        ''' <summary>
        ''' Each property looks up its ColumnNames constant in JoinConditions, or creates a
        ''' condition with the Equal operand and the table name ItensSimulados and adds it. Unlike
        ''' the where and aggregate tear-offs, repeated reads return the same condition instead of
        ''' adding another.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_sim() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    ' The key is the bare column name, the same string AddJoinCondition builds
                    ' when FromJoinClause is Nothing.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_sim) Then

                        joinCond = Me._clause.JoinConditions(ColumnNames.Empresa_sim)

                    Else

                        joinCond = New JoinCondition(ColumnNames.Empresa_sim, Parameters.Empresa_sim, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensSimulados")
                        Me._clause.AddJoinCondition(joinCond)

                    End If

                    Return joinCond

                End Get
            End Property

            Public ReadOnly Property Cotacao_sim() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cotacao_sim) Then

                        joinCond = Me._clause.JoinConditions(ColumnNames.Cotacao_sim)

                    Else

                        joinCond = New JoinCondition(ColumnNames.Cotacao_sim, Parameters.Cotacao_sim, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensSimulados")
                        Me._clause.AddJoinCondition(joinCond)

                    End If

                    Return joinCond

                End Get
            End Property

            Public ReadOnly Property NumSimu_sim() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSimu_sim) Then

                        joinCond = Me._clause.JoinConditions(ColumnNames.NumSimu_sim)

                    Else

                        joinCond = New JoinCondition(ColumnNames.NumSimu_sim, Parameters.NumSimu_sim, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensSimulados")
                        Me._clause.AddJoinCondition(joinCond)

                    End If

                    Return joinCond

                End Get
            End Property

            Public ReadOnly Property CodIns_Sim() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIns_Sim) Then

                        joinCond = Me._clause.JoinConditions(ColumnNames.CodIns_Sim)

                    Else

                        joinCond = New JoinCondition(ColumnNames.CodIns_Sim, Parameters.CodIns_Sim, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensSimulados")
                        Me._clause.AddJoinCondition(joinCond)

                    End If

                    Return joinCond

                End Get
            End Property

            Public ReadOnly Property CodForn_Sim() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodForn_Sim) Then

                        joinCond = Me._clause.JoinConditions(ColumnNames.CodForn_Sim)

                    Else

                        joinCond = New JoinCondition(ColumnNames.CodForn_Sim, Parameters.CodForn_Sim, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensSimulados")
                        Me._clause.AddJoinCondition(joinCond)

                    End If

                    Return joinCond

                End Get
            End Property

            Public ReadOnly Property Condicao_Sim() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Condicao_Sim) Then

                        joinCond = Me._clause.JoinConditions(ColumnNames.Condicao_Sim)

                    Else

                        joinCond = New JoinCondition(ColumnNames.Condicao_Sim, Parameters.Condicao_Sim, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensSimulados")
                        Me._clause.AddJoinCondition(joinCond)

                    End If

                    Return joinCond

                End Get
            End Property

            Public ReadOnly Property QtdeSimu_Sim() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeSimu_Sim) Then

                        joinCond = Me._clause.JoinConditions(ColumnNames.QtdeSimu_Sim)

                    Else

                        joinCond = New JoinCondition(ColumnNames.QtdeSimu_Sim, Parameters.QtdeSimu_Sim, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensSimulados")
                        Me._clause.AddJoinCondition(joinCond)

                    End If

                    Return joinCond

                End Get
            End Property

            Public ReadOnly Property Aprovado_Sim() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Aprovado_Sim) Then

                        joinCond = Me._clause.JoinConditions(ColumnNames.Aprovado_Sim)

                    Else

                        joinCond = New JoinCondition(ColumnNames.Aprovado_Sim, Parameters.Aprovado_Sim, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensSimulados")
                        Me._clause.AddJoinCondition(joinCond)

                    End If

                    Return joinCond

                End Get
            End Property

            Public ReadOnly Property Preco_Sim() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Preco_Sim) Then

                        joinCond = Me._clause.JoinConditions(ColumnNames.Preco_Sim)

                    Else

                        joinCond = New JoinCondition(ColumnNames.Preco_Sim, Parameters.Preco_Sim, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensSimulados")
                        Me._clause.AddJoinCondition(joinCond)

                    End If

                    Return joinCond

                End Get
            End Property

            Public ReadOnly Property Ipi_Sim() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ipi_Sim) Then

                        joinCond = Me._clause.JoinConditions(ColumnNames.Ipi_Sim)

                    Else

                        joinCond = New JoinCondition(ColumnNames.Ipi_Sim, Parameters.Ipi_Sim, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensSimulados")
                        Me._clause.AddJoinCondition(joinCond)

                    End If

                    Return joinCond

                End Get
            End Property

            Public ReadOnly Property Contrato_sim() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_sim) Then

                        joinCond = Me._clause.JoinConditions(ColumnNames.Contrato_sim)

                    Else

                        joinCond = New JoinCondition(ColumnNames.Contrato_sim, Parameters.Contrato_sim, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensSimulados")
                        Me._clause.AddJoinCondition(joinCond)

                    End If

                    Return joinCond

                End Get
            End Property

            Public ReadOnly Property NumAditivo_sim() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAditivo_sim) Then

                        joinCond = Me._clause.JoinConditions(ColumnNames.NumAditivo_sim)

                    Else

                        joinCond = New JoinCondition(ColumnNames.NumAditivo_sim, Parameters.NumAditivo_sim, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensSimulados")
                        Me._clause.AddJoinCondition(joinCond)

                    End If

                    Return joinCond

                End Get
            End Property

            Public ReadOnly Property Anexos_Sim() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Sim) Then

                        joinCond = Me._clause.JoinConditions(ColumnNames.Anexos_Sim)

                    Else

                        joinCond = New JoinCondition(ColumnNames.Anexos_Sim, Parameters.Anexos_Sim, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensSimulados")
                        Me._clause.AddJoinCondition(joinCond)

                    End If

                    Return joinCond

                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter shared with the owning JoinClause. Both write to its
            ''' JoinConditions.
            ''' </summary>
            Private _clause As JoinParameter
        End Class


        ''' <summary>
        ''' Cache slots local to one JoinClause instance, all cleared by ClearJoinConditions.
        ''' </summary>
        Private _Empresa_sim_J As JoinCondition = Nothing
        Private _Cotacao_sim_J As JoinCondition = Nothing
        Private _NumSimu_sim_J As JoinCondition = Nothing
        Private _CodIns_Sim_J As JoinCondition = Nothing
        Private _CodForn_Sim_J As JoinCondition = Nothing
        Private _Condicao_Sim_J As JoinCondition = Nothing
        Private _QtdeSimu_Sim_J As JoinCondition = Nothing
        Private _Aprovado_Sim_J As JoinCondition = Nothing
        Private _Preco_Sim_J As JoinCondition = Nothing
        Private _Ipi_Sim_J As JoinCondition = Nothing
        Private _Contrato_sim_J As JoinCondition = Nothing
        Private _NumAditivo_sim_J As JoinCondition = Nothing
        Private _Anexos_Sim_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' The first read creates the list and registers it with Query.SetJoins. Every later read
    ''' returns that same list, so joins added to it stay attached to this entity's query.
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

    ''' <summary>
    ''' Hides the base indexer so that reading by alias returns a JoinClause wrapper instead of the
    ''' raw JoinParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias returns Nothing, and callers must check for it before using the
                ' result. Each hit builds a new JoinClause around the stored JoinParameter.
                ' Reading Joins("F").Empresa_sim through two separate index reads still yields one
                ' condition, because the tear-off finds it in the shared dictionary.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

#Region "IsNotNull DynamicQuery Function"

#End Region

#Region "SQL Functions"

#End Region


#Region " Validações "

    ''' <summary>
    ''' Runs the checks that AddNew, Insert and Alter share. The Catch only rethrows with Throw, so
    ''' the original exception and its stack trace reach the caller.
    ''' </summary>
    Private Sub ValidaDados(objItensSimuladosInfo As ItensSimuladosInfo)
        Try
            ValidaDadosNotNull(objItensSimuladosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(CodForn_Sim As Int32, CodIns_Sim As String, Condicao_Sim As Byte, cotacao_sim As Int32, Empresa_sim As Int16, NumSimu_sim As Int16)

    End Sub

    ''' <summary>
    ''' Collects the names of required fields that are Nothing into a comma-terminated list and
    ''' throws ExceptionValoresInvalidos with that list. Only CodIns_Sim is checked. Example:
    ''' CodIns_Sim = Nothing gives the list "CodIns_Sim,". An empty string passes, because the test
    ''' is Is Nothing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objItensSimuladosInfo As ItensSimuladosInfo)
        Dim errorsItensSimulados As String = ""
        Try

            If (objItensSimuladosInfo.CodIns_Sim Is Nothing) Then
                errorsItensSimulados = errorsItensSimulados + "CodIns_Sim,"
            End If
            ' The exception is thrown only after every check has run. With more checks, every
            ' failing field would be named in one exception rather than only the first.
            If errorsItensSimulados <> "" Then
                Throw New ExceptionValoresInvalidos("", errorsItensSimulados)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " AddNew() "
    '''<summary>: Indica ao componente que será realizada uma inserção ou uma alteração de registro.</summary>
    '''<remarks>: Nesta função o usuário pode já carregar o objeto de negócio com os dados.</remarks>
    Public Overloads Sub AddNew(objItensSimuladosInfo As ItensSimuladosInfo)

        ' Works as insert-or-update on the loaded rows. When rows are present, FindByPrimaryKey
        ' looks for the Info's key. EOF afterwards means no row matched and a new row is added;
        ' otherwise the found row is current and gets overwritten. With no rows loaded, a new row
        ' is added at once. Validation runs first, so an Info with CodIns_Sim Nothing throws
        ' before any row changes.
        Try
            ValidaDados(objItensSimuladosInfo)
            'Preenchimento dos campos do componente
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objItensSimuladosInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The key columns are copied whichever row is current. A found row gets the same key
            ' values back, and a new row gets its key.
            Me.Empresa_sim = objItensSimuladosInfo.Empresa_sim
            Me.Cotacao_sim = objItensSimuladosInfo.Cotacao_sim
            Me.NumSimu_sim = objItensSimuladosInfo.NumSimu_sim
            Me.CodIns_Sim = objItensSimuladosInfo.CodIns_Sim
            Me.CodForn_Sim = objItensSimuladosInfo.CodForn_Sim
            Me.Condicao_Sim = objItensSimuladosInfo.Condicao_Sim

            ' Nullable columns keep their NULL state across the copy. A NULL in the Info sets NULL
            ' here even if the found row held a value. Example: a row with Preco_Sim 10.5 updated
            ' from an Info whose Preco_Sim is NULL ends with Preco_Sim NULL.
            If objItensSimuladosInfo.IsColumnNull(objItensSimuladosInfo.ColumnNames.QtdeSimu_Sim) Then
                Me.SetColumnNull(objItensSimuladosInfo.ColumnNames.QtdeSimu_Sim)
            Else
                Me.QtdeSimu_Sim = objItensSimuladosInfo.QtdeSimu_Sim
            End If

            ' Copied as a plain value with no NULL test, like the six key columns.
            Me.Aprovado_Sim = objItensSimuladosInfo.Aprovado_Sim

            If objItensSimuladosInfo.IsColumnNull(objItensSimuladosInfo.ColumnNames.Preco_Sim) Then
                Me.SetColumnNull(objItensSimuladosInfo.ColumnNames.Preco_Sim)
            Else
                Me.Preco_Sim = objItensSimuladosInfo.Preco_Sim
            End If

            If objItensSimuladosInfo.IsColumnNull(objItensSimuladosInfo.ColumnNames.Ipi_Sim) Then
                Me.SetColumnNull(objItensSimuladosInfo.ColumnNames.Ipi_Sim)
            Else
                Me.Ipi_Sim = objItensSimuladosInfo.Ipi_Sim
            End If

            If objItensSimuladosInfo.IsColumnNull(objItensSimuladosInfo.ColumnNames.Contrato_sim) Then
                Me.SetColumnNull(objItensSimuladosInfo.ColumnNames.Contrato_sim)
            Else
                Me.Contrato_sim = objItensSimuladosInfo.Contrato_sim
            End If

            If objItensSimuladosInfo.IsColumnNull(objItensSimuladosInfo.ColumnNames.NumAditivo_sim) Then
                Me.SetColumnNull(objItensSimuladosInfo.ColumnNames.NumAditivo_sim)
            Else
                Me.NumAditivo_sim = objItensSimuladosInfo.NumAditivo_sim
            End If

            If objItensSimuladosInfo.IsColumnNull(objItensSimuladosInfo.ColumnNames.Anexos_Sim) Then
                Me.SetColumnNull(objItensSimuladosInfo.ColumnNames.Anexos_Sim)
            Else
                Me.Anexos_Sim = objItensSimuladosInfo.Anexos_Sim
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Insert(ItensSimuladosInfo objItensSimuladosInfo) "
    ''' <summary>: Método para iserção de um componente gerado.</summary>
    ''' <remarks>: Registra informações no banco de dados.</remarks>
    Public Sub Insert(objItensSimuladosInfo As ItensSimuladosInfo)
        ' Validation runs before the base Insert, so an Info that fails it never reaches the base
        ' class. The Info is passed on unchanged.
        Try
            ValidaDados(objItensSimuladosInfo)
            MyBase.Insert(objItensSimuladosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region " Alter(ItensSimuladosInfo objItensSimuladosInfo) "
    ''' <summary>: Método para alteração de um componente gerado.</summary>
    ''' <remarks>: Altera as informações do registro de acordo com o objeto.</remarks>
    Public Sub Alter(objItensSimuladosInfo As ItensSimuladosInfo)
        ' Same order as Insert: ValidaDados first, then the base Alter with the unchanged Info.
        Try
            ValidaDados(objItensSimuladosInfo)
            MyBase.Alter(objItensSimuladosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region " Delete(ByVal CodForn_Sim) "
    '''<summary>: Exclui um registro a partir da chave primária.</summary>
    '''<remarks>: Você pode utilizar este método como exemplo para construção de outros métodos.</remarks>
    Public Sub Delete(CodForn_Sim As Int32, CodIns_Sim As String, Condicao_Sim As Byte, cotacao_sim As Int32, Empresa_sim As Int16, NumSimu_sim As Int16)

        Try

            ValidaDELETE(CodForn_Sim, CodIns_Sim, Condicao_Sim, cotacao_sim, Empresa_sim, NumSimu_sim)

            ' Builds an Info holding only the six key values and hands it to the Info overload.
            ' Both entry points therefore share its clean-up of the local rows.
            Dim objItensSimulados As New ItensSimuladosInfo
            objItensSimulados.Empresa_sim = Empresa_sim
            objItensSimulados.Cotacao_sim = cotacao_sim
            objItensSimulados.NumSimu_sim = NumSimu_sim
            objItensSimulados.CodIns_Sim = CodIns_Sim
            objItensSimulados.CodForn_Sim = CodForn_Sim
            objItensSimulados.Condicao_Sim = Condicao_Sim
            Delete(objItensSimulados)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region " Delete(ItensSimuladosInfo objItensSimuladosInfo) "
    '''<summary>: Exclui um registro a partir de uma instância de objeto-de-negócio.</summary>
    '''<remarks>: Você pode utilizar este método como exemplo para construção de outros métodos.</remarks>
    Public Sub Delete(objItensSimuladosInfo As ItensSimuladosInfo)
        Dim objItensSimulados As New ItensSimulados
        Try
            ValidaDELETE(objItensSimuladosInfo.CodForn_Sim, objItensSimuladosInfo.CodIns_Sim, objItensSimuladosInfo.Condicao_Sim, objItensSimuladosInfo.Cotacao_sim, objItensSimuladosInfo.Empresa_sim, objItensSimuladosInfo.NumSimu_sim)
            ' The base Delete receives the Info first. The loaded rows are adjusted only
            ' afterwards, and only when there are any.
            MyBase.Delete(objItensSimuladosInfo)
            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey, because the search moves
                ' the current row. RestaurarPosicaoFiltro puts them back after the matching row is
                ' removed.
                Me.ArmazenarPosicaoEFiltro()
                'PERSONALIZAR CAMPOS  para a chave primária. Verificar com a definição da tabela BD
                Dim objItensSimulados1 As New ItensSimuladosInfo
                ' The search uses a fresh Info that carries only the key values copied from the
                ' argument.
                objItensSimulados1.Empresa_sim = objItensSimuladosInfo.Empresa_sim
                objItensSimulados1.Cotacao_sim = objItensSimuladosInfo.Cotacao_sim
                objItensSimulados1.NumSimu_sim = objItensSimuladosInfo.NumSimu_sim
                objItensSimulados1.CodIns_Sim = objItensSimuladosInfo.CodIns_Sim
                objItensSimulados1.CodForn_Sim = objItensSimuladosInfo.CodForn_Sim
                objItensSimulados1.Condicao_Sim = objItensSimuladosInfo.Condicao_Sim
                Me.FindByPrimaryKey(objItensSimulados1)

                ' EOF after the search means the record was not among the loaded rows, and nothing
                ' local is removed. Otherwise the current row is deleted and that change is
                ' accepted, so the local rows no longer contain it.
                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region " GetInfoData() "
    '''<summary>: Retorna um objeto de negócio com os dados do registro corrente.</summary>
    '''<remarks>: Olhar como exemplo para utilizar nos métodos pertinentes.</remarks>
    Public Function GetInfoData() As ItensSimuladosInfo
        ' A new Info is built on every call, so changing the returned object does not change the
        ' row. Values go back into the row through AddNew(info) or Alter.
        Dim objItensSimulados As New ItensSimuladosInfo
        ' The copy is skipped when EOF or BOF is true, that is, when there is no current row.
        ' In that case the returned object holds only its defaults.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' The key columns are copied without a NULL test.
            objItensSimulados.Empresa_sim = Me.Empresa_sim
            objItensSimulados.Cotacao_sim = Me.Cotacao_sim
            objItensSimulados.NumSimu_sim = Me.NumSimu_sim
            objItensSimulados.CodIns_Sim = Me.CodIns_Sim
            objItensSimulados.CodForn_Sim = Me.CodForn_Sim
            objItensSimulados.Condicao_Sim = Me.Condicao_Sim

            ' Nullable columns are copied only when they are not NULL. A NULL column leaves the
            ' Info's own default value in place.
            If Not Me.IsColumnNull(ColumnNames.QtdeSimu_Sim) Then
                objItensSimulados.QtdeSimu_Sim = Me.QtdeSimu_Sim
            End If

            objItensSimulados.Aprovado_Sim = Me.Aprovado_Sim

            If Not Me.IsColumnNull(ColumnNames.Preco_Sim) Then
                objItensSimulados.Preco_Sim = Me.Preco_Sim
            End If

            If Not Me.IsColumnNull(ColumnNames.Ipi_Sim) Then
                objItensSimulados.Ipi_Sim = Me.Ipi_Sim
            End If

            If Not Me.IsColumnNull(ColumnNames.Contrato_sim) Then
                objItensSimulados.Contrato_sim = Me.Contrato_sim
            End If

            If Not Me.IsColumnNull(ColumnNames.NumAditivo_sim) Then
                objItensSimulados.NumAditivo_sim = Me.NumAditivo_sim
            End If

            If Not Me.IsColumnNull(ColumnNames.Anexos_Sim) Then
                objItensSimulados.Anexos_Sim = Me.Anexos_Sim
            End If
        End If
        Return objItensSimulados
    End Function
#End Region

#Region " Parameters Class "
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read rather than returning a stored object.
    ''' Every name is "@" plus the exact column name. GetInsertCommand and AddJoinCondition strip
    ''' the "@" to get the column back, so renaming only one side breaks the column lists and the
    ''' join keys.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_sim As Parameter
            Get
                ' SmallInt with size 0. The other fixed-size integer types pass 0 as their size
                ' too.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_sim", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cotacao_sim As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cotacao_sim", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumSimu_sim As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSimu_sim", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodIns_Sim As Parameter
            Get
                ' The only VarChar parameter, and the only one with a non-zero size, 10.
                Return UAUADODBUtil.CriaADODBAParameter("@CodIns_Sim", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CodForn_Sim As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodForn_Sim", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Condicao_Sim As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Condicao_Sim", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeSimu_Sim As Parameter
            Get
                ' Uses an ADO DataTypeEnum value and two extra arguments, where the integer
                ' columns use SqlDbType. Preco_Sim and Ipi_Sim are declared the same way.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeSimu_Sim", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Aprovado_Sim As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Aprovado_Sim", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Preco_Sim As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Preco_Sim", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Ipi_Sim As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ipi_Sim", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_sim As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_sim", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAditivo_sim As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAditivo_sim", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Sim As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Sim", SqlDbType.TinyInt, 0)
            End Get
        End Property


    End Class
#End Region


#Region "ColumnNames Class"

    ''' <summary>Propriedades com os nomes das colunas</summary>
    <ComClass()> _
    Public Class ItensSimuladosColumnNames

        ''' <summary>Empresa_sim</summary>
        Public ReadOnly Property Empresa_sim() As String
            Get
                ' Each property returns the matching ColumnNames constant, so COM callers see the
                ' same strings the rest of the class uses.
                Return ColumnNames.Empresa_sim
            End Get
        End Property
        ''' <summary>Cotacao_sim</summary>
        Public ReadOnly Property Cotacao_sim() As String
            Get
                Return ColumnNames.Cotacao_sim
            End Get
        End Property
        ''' <summary>NumSimu_sim</summary>
        Public ReadOnly Property NumSimu_sim() As String
            Get
                Return ColumnNames.NumSimu_sim
            End Get
        End Property
        ''' <summary>CodIns_Sim</summary>
        Public ReadOnly Property CodIns_Sim() As String
            Get
                Return ColumnNames.CodIns_Sim
            End Get
        End Property
        ''' <summary>CodForn_Sim</summary>
        Public ReadOnly Property CodForn_Sim() As String
            Get
                Return ColumnNames.CodForn_Sim
            End Get
        End Property
        ''' <summary>Condicao_Sim</summary>
        Public ReadOnly Property Condicao_Sim() As String
            Get
                Return ColumnNames.Condicao_Sim
            End Get
        End Property
        ''' <summary>QtdeSimu_Sim</summary>
        Public ReadOnly Property QtdeSimu_Sim() As String
            Get
                Return ColumnNames.QtdeSimu_Sim
            End Get
        End Property
        ''' <summary>Aprovado_Sim</summary>
        Public ReadOnly Property Aprovado_Sim() As String
            Get
                Return ColumnNames.Aprovado_Sim
            End Get
        End Property
        ''' <summary>Preco_Sim</summary>
        Public ReadOnly Property Preco_Sim() As String
            Get
                Return ColumnNames.Preco_Sim
            End Get
        End Property
        ''' <summary>Ipi_Sim</summary>
        Public ReadOnly Property Ipi_Sim() As String
            Get
                Return ColumnNames.Ipi_Sim
            End Get
        End Property
        ''' <summary>Contrato_sim</summary>
        Public ReadOnly Property Contrato_sim() As String
            Get
                Return ColumnNames.Contrato_sim
            End Get
        End Property
        ''' <summary>NumAditivo_sim</summary>
        Public ReadOnly Property NumAditivo_sim() As String
            Get
                Return ColumnNames.NumAditivo_sim
            End Get
        End Property
        ''' <summary>Anexos_Sim</summary>
        Public ReadOnly Property Anexos_Sim() As String
            Get
                Return ColumnNames.Anexos_Sim
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Used wherever a column is addressed: GetField, IsColumnNull, SetColumnNull,
    ''' GetPrimaryKeyFields, the clause builders and the join dictionary keys. Each value equals the
    ''' constant's own name and the name after "@" in Parameters.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        ''' <summary>Empresa_sim</summary>
        Public Const Empresa_sim As String = "Empresa_sim"
        ''' <summary>Cotacao_sim</summary>
        Public Const Cotacao_sim As String = "Cotacao_sim"
        ''' <summary>NumSimu_sim</summary>
        Public Const NumSimu_sim As String = "NumSimu_sim"
        ''' <summary>CodIns_Sim</summary>
        Public Const CodIns_Sim As String = "CodIns_Sim"
        ''' <summary>CodForn_Sim</summary>
        Public Const CodForn_Sim As String = "CodForn_Sim"
        ''' <summary>Condicao_Sim</summary>
        Public Const Condicao_Sim As String = "Condicao_Sim"
        ''' <summary>QtdeSimu_Sim</summary>
        Public Const QtdeSimu_Sim As String = "QtdeSimu_Sim"
        ''' <summary>Aprovado_Sim</summary>
        Public Const Aprovado_Sim As String = "Aprovado_Sim"
        ''' <summary>Preco_Sim</summary>
        Public Const Preco_Sim As String = "Preco_Sim"
        ''' <summary>Ipi_Sim</summary>
        Public Const Ipi_Sim As String = "Ipi_Sim"
        ''' <summary>Contrato_sim</summary>
        Public Const Contrato_sim As String = "Contrato_sim"
        ''' <summary>NumAditivo_sim</summary>
        Public Const NumAditivo_sim As String = "NumAditivo_sim"
        ''' <summary>Anexos_Sim</summary>
        Public Const Anexos_Sim As String = "Anexos_Sim"
    End Class

#End Region

#Region "Item - Seta Registro no Indice, informado."

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward, so a call costs up
    ''' to Index moves. Example: Index 3 with 10 rows rewinds and calls MoveNext three times, which
    ''' ends on the fourth row. Zero or negative values rewind to the first row.
    ''' </summary>
    Public Sub Item(Index As Integer)
        ' An Index at or beyond RowCount makes RowCount - 1 moves. With 10 rows and Index 10 or
        ' more, that is 9 moves, which leaves the cursor on the last row.
        If Index >= Me.RowCount Then
            Dim i As Integer

            Me.Rewind()
            ' With RowCount 0 any Index of 0 or more lands in this branch. The upper bound is then
            ' -2, so the loop does not run and only the Rewind takes effect.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Dim i As Integer
                Me.Rewind()
                ' The range 0 To Index - 1 runs exactly Index times. Index 1 makes one move, to
                ' the second row.
                For i = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

#End Region


End Class
