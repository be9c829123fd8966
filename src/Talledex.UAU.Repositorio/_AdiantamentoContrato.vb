' Maps the AdiantamentoContrato table onto an ADODB-style recordset entity built on
' SqlClientEntity. Typed and string-typed properties read and write the current row. Load, insert,
' update and delete commands are all built from one shared set of parameter definitions. Nested
' classes provide column-name constants for .NET and COM callers, cached where and aggregate
' parameters that register themselves with the entity's Query, and join wrappers over a shared
' JoinParameter. AdiantamentoContratoInfo objects come in through AddNew, Insert, Alter and
' Delete, which first check required fields, and go out through GetInfoData, which copies the
' current row.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL

Imports System.Runtime.InteropServices

Imports UAUADODB

Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' MustInherit, so callers work through a derived type such as the AdiantamentoContrato that Delete
''' instantiates. Almost every member ties back to QuerySource, the column names and the Parameters
''' factory, so a column change has to be made in ColumnNames, AdiantamentoContratoColumnNames,
''' MyFields, the typed and string properties, every clause class, CreateParameters, AddNew,
''' GetInfoData and Parameters together.
''' </summary>
Public MustInherit Class _AdiantamentoContrato
    Inherits UAU.DAL.SqlClientEntity
    
    ''' <summary>
    ''' QuerySource is set here and nowhere else in this class. LoadAll, LoadByPrimaryKey, the
    ''' where-parameter registration and the insert and delete commands all take the table name from
    ''' it, so it must be set before any of them runs.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "AdiantamentoContrato"
    End Sub

    ''' <summary>
    ''' Adds an empty row by delegating to the base; the Overloads AddNew further down is the one
    ''' that fills a row from an info object.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
	
    ''' <summary>
    ''' Loads every row of the table with no filter and returns whatever Boolean LoadFromSql
    ''' reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
    
        ' No parameters are needed because the statement has no placeholders; Nothing is passed
        ' straight through to LoadFromSql.
        Dim parameters As ListDictionary = Nothing
    
        ' Unlike the other statements in this class, the table name is not wrapped in square
        ' brackets here, so it is used exactly as QuerySource holds it.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    
    End Function

    ''' <summary>
    ''' Loads the row or rows matching the three-column key. The argument order (Contrato, Empresa,
    ''' Num) follows GetPrimaryKeyFields, but the parameters are added in the order Empresa,
    ''' Contrato, Num.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Contrato_AdCont As Integer, Empresa_AdCont As Int16, Num_AdCont As Integer) As Boolean
    
        ' The dictionary is keyed by the Parameter objects returned from the Parameters class,
        ' each paired with its value. The same dictionary feeds both the declaration text and
        ' LoadFromSql.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim whereSql As String = ""
        parameters.Add(_AdiantamentoContrato.Parameters.Empresa_AdCont,Empresa_AdCont)
        parameters.Add(_AdiantamentoContrato.Parameters.Contrato_AdCont,Contrato_AdCont)
        parameters.Add(_AdiantamentoContrato.Parameters.Num_AdCont,Num_AdCont)
        ' The text returned by CriaDeclaracaoParametros for these three parameters becomes the
        ' start of the batch, and the SELECT is appended after it.
        Dim sql As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
    
        ' whereSql is still empty at this point, so this step leaves the statement ending in
        ' "WHERE " with nothing after it yet.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        
        ' The key predicate comes from the base class. It is fetched only after the SELECT text is
        ' built, and it is appended in the final call below.
        whereSql = MyBase.GetWherePrimaryKey
        
        ' Concatenating here completes the statement. For example: the declaration text, then
        ' "SELECT * FROM [AdiantamentoContrato] WHERE ", then the base key predicate.
        Return MyBase.LoadFromSql(sql + whereSql, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Compile-time column names for .NET callers. ComVisible(false) keeps this class out of the
    ''' COM interface, and AdiantamentoContratoColumnNames serves COM instead.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> 
    Public Class ColumnNames
		
        ''' <summary>
        ''' Each constant equals its Parameters name without the leading "@". GetInsertCommand
        ''' depends on that match when it turns parameter names into column names.
        ''' </summary>
        Public Const Empresa_AdCont As String = "Empresa_AdCont"
        Public Const Contrato_AdCont As String = "Contrato_AdCont"
        Public Const Num_AdCont As String = "Num_AdCont"
        Public Const Obra_AdCont As String = "Obra_AdCont"
        Public Const NumProc_AdCont As String = "NumProc_AdCont"
        Public Const Valor_AdCont As String = "Valor_AdCont"
        Public Const DataCad_AdCont As String = "DataCad_AdCont"
        Public Const UsrCad_AdCont As String = "UsrCad_AdCont"
        Public Const NumCot_AdCont As String = "NumCot_AdCont"
        Public Const CalcDesc_AdCont As String = "CalcDesc_AdCont"
        Public Const DescontoVinc_AdCont As String = "DescontoVinc_AdCont"
        Public Const Total_AdCont As String = "Total_AdCont"
    
    End Class

    ''' <summary>
    ''' COM-exposed twin of ColumnNames. Its members are read-only instance properties returning the
    ''' same strings, and COM clients reach an instance of it through ColumnNamesCOM.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class AdiantamentoContratoColumnNames

        ''' <summary>
        ''' Every property in this class returns a literal that must stay equal to the matching
        ''' ColumnNames constant.
        ''' </summary>
        Public ReadOnly Property Empresa_AdCont() As String
            Get
                Return "Empresa_AdCont"
            End Get
        End Property

        Public ReadOnly Property Contrato_AdCont() As String
            Get
                Return "Contrato_AdCont"
            End Get
        End Property

        Public ReadOnly Property Num_AdCont() As String
            Get
                Return "Num_AdCont"
            End Get
        End Property

        Public ReadOnly Property Obra_AdCont() As String
            Get
                Return "Obra_AdCont"
            End Get
        End Property

        Public ReadOnly Property NumProc_AdCont() As String
            Get
                Return "NumProc_AdCont"
            End Get
        End Property

        Public ReadOnly Property Valor_AdCont() As String
            Get
                Return "Valor_AdCont"
            End Get
        End Property

        Public ReadOnly Property DataCad_AdCont() As String
            Get
                Return "DataCad_AdCont"
            End Get
        End Property

        Public ReadOnly Property UsrCad_AdCont() As String
            Get
                Return "UsrCad_AdCont"
            End Get
        End Property

        Public ReadOnly Property NumCot_AdCont() As String
            Get
                Return "NumCot_AdCont"
            End Get
        End Property

        Public ReadOnly Property CalcDesc_AdCont() As String
            Get
                Return "CalcDesc_AdCont"
            End Get
        End Property

        Public ReadOnly Property DescontoVinc_AdCont() As String
            Get
                Return "DescontoVinc_AdCont"
            End Get
        End Property

        Public ReadOnly Property Total_AdCont() As String
            Get
                Return "Total_AdCont"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds the single AdiantamentoContratoColumnNames instance for this entity. It is created on
    ''' first use by ColumnNamesCOM.
    ''' </summary>
    Private _adiantamentocontratocolumnnames As AdiantamentoContratoColumnNames

    ''' <summary>
    ''' Lazily creates the COM column-name object once per entity, so repeated calls return the same
    ''' instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As AdiantamentoContratoColumnNames
        If _adiantamentocontratocolumnnames Is Nothing Then
            _adiantamentocontratocolumnnames = New AdiantamentoContratoColumnNames()
        End If
        Return _adiantamentocontratocolumnnames
    End Function
	
    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Every property in MyFields is a plain get/set over its backing field; the slots start as
        ''' Nothing.
        ''' </summary>
        Public Property Empresa_AdCont() As Field
            Get
                Return _Empresa_AdCont
            End Get
            Set (Value as Field)
                _Empresa_AdCont = Value
            End Set
        End Property
        Private _Empresa_AdCont As Field

        Public Property Contrato_AdCont() As Field
            Get
                Return _Contrato_AdCont
            End Get
            Set (Value as Field)
                _Contrato_AdCont = Value
            End Set
        End Property
        Private _Contrato_AdCont As Field

        Public Property Num_AdCont() As Field
            Get
                Return _Num_AdCont
            End Get
            Set (Value as Field)
                _Num_AdCont = Value
            End Set
        End Property
        Private _Num_AdCont As Field

        Public Property Obra_AdCont() As Field
            Get
                Return _Obra_AdCont
            End Get
            Set (Value as Field)
                _Obra_AdCont = Value
            End Set
        End Property
        Private _Obra_AdCont As Field

        Public Property NumProc_AdCont() As Field
            Get
                Return _NumProc_AdCont
            End Get
            Set (Value as Field)
                _NumProc_AdCont = Value
            End Set
        End Property
        Private _NumProc_AdCont As Field

        Public Property Valor_AdCont() As Field
            Get
                Return _Valor_AdCont
            End Get
            Set (Value as Field)
                _Valor_AdCont = Value
            End Set
        End Property
        Private _Valor_AdCont As Field

        Public Property DataCad_AdCont() As Field
            Get
                Return _DataCad_AdCont
            End Get
            Set (Value as Field)
                _DataCad_AdCont = Value
            End Set
        End Property
        Private _DataCad_AdCont As Field

        Public Property UsrCad_AdCont() As Field
            Get
                Return _UsrCad_AdCont
            End Get
            Set (Value as Field)
                _UsrCad_AdCont = Value
            End Set
        End Property
        Private _UsrCad_AdCont As Field

        Public Property NumCot_AdCont() As Field
            Get
                Return _NumCot_AdCont
            End Get
            Set (Value as Field)
                _NumCot_AdCont = Value
            End Set
        End Property
        Private _NumCot_AdCont As Field

        Public Property CalcDesc_AdCont() As Field
            Get
                Return _CalcDesc_AdCont
            End Get
            Set (Value as Field)
                _CalcDesc_AdCont = Value
            End Set
        End Property
        Private _CalcDesc_AdCont As Field

        Public Property DescontoVinc_AdCont() As Field
            Get
                Return _DescontoVinc_AdCont
            End Get
            Set (Value as Field)
                _DescontoVinc_AdCont = Value
            End Set
        End Property
        Private _DescontoVinc_AdCont As Field

        Public Property Total_AdCont() As Field
            Get
                Return _Total_AdCont
            End Get
            Set (Value as Field)
                _Total_AdCont = Value
            End Set
        End Property
        Private _Total_AdCont As Field

    End Class

    ''' <summary>
    ''' One MyFields instance per entity. Its slots are shared by the typed getters and setters.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Reads and writes the current row as Int16 through GetShort and SetShort, which matches the
    ''' SmallInt type in Parameters. The s_ variant below is the one that handles null and text.
    ''' </summary>
    Public Overridable Property Empresa_AdCont As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_AdCont, "Empresa_AdCont"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.Empresa_AdCont, "Empresa_AdCont"), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column, read and written through GetInteger and SetInteger, in line with the Int
    ''' parameter type.
    ''' </summary>
    Public Overridable Property Contrato_AdCont As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_AdCont, "Contrato_AdCont"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_AdCont, "Contrato_AdCont"), value)
        End Set
    End Property

    Public Overridable Property Num_AdCont As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_AdCont, "Num_AdCont"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Num_AdCont, "Num_AdCont"), value)
        End Set
    End Property

    ''' <summary>
    ''' Obra_AdCont is a string column whose parameter is VarChar of size 5. ValidaDadosNotNull
    ''' rejects an info object whose value for it is Nothing.
    ''' </summary>
    Public Overridable Property Obra_AdCont As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_AdCont, "Obra_AdCont"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Obra_AdCont, "Obra_AdCont"), value)
        End Set
    End Property

    Public Overridable Property NumProc_AdCont As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_AdCont, "NumProc_AdCont"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_AdCont, "NumProc_AdCont"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double accessor. Its parameter is declared with adDouble rather than a SqlDbType member.
    ''' </summary>
    Public Overridable Property Valor_AdCont As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_AdCont, "Valor_AdCont"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.Valor_AdCont, "Valor_AdCont"), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime accessor. s_DataCad_AdCont converts between this value and text.
    ''' </summary>
    Public Overridable Property DataCad_AdCont As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_AdCont, "DataCad_AdCont"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_AdCont, "DataCad_AdCont"), value)
        End Set
    End Property

    Public Overridable Property UsrCad_AdCont As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_AdCont, "UsrCad_AdCont"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.UsrCad_AdCont, "UsrCad_AdCont"), value)
        End Set
    End Property

    Public Overridable Property NumCot_AdCont As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_AdCont, "NumCot_AdCont"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumCot_AdCont, "NumCot_AdCont"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte accessor, in line with the TinyInt parameter type.
    ''' </summary>
    Public Overridable Property CalcDesc_AdCont As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CalcDesc_AdCont, "CalcDesc_AdCont"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.CalcDesc_AdCont, "CalcDesc_AdCont"), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean accessor, in line with the Bit parameter type.
    ''' </summary>
    Public Overridable Property DescontoVinc_AdCont As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.DescontoVinc_AdCont, "DescontoVinc_AdCont"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.DescontoVinc_AdCont, "DescontoVinc_AdCont"), value)
        End Set
    End Property

    ''' <summary>
    ''' Second Double column. Its parameter passes 6 as the last factory argument where Valor_AdCont
    ''' passes 15.
    ''' </summary>
    Public Overridable Property Total_AdCont As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Total_AdCont, "Total_AdCont"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.Total_AdCont, "Total_AdCont"), value)
        End Set
    End Property

    ''' <summary>
    ''' String view of Empresa_AdCont. Every s_ property in this class follows the same pattern: a
    ''' null column reads as String.Empty, and writing String.Empty stores null instead of a value.
    ''' </summary>
    Public Overridable Property s_Empresa_AdCont() As String
        Get
            ' The null check runs first, so the typed getter is never called on a null column.
            If Me.IsColumnNull(_AdiantamentoContrato.ColumnNames.Empresa_AdCont) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_AdCont, "Empresa_AdCont"))
            End If
        End Get
        Set
            ' An empty string is the only way to set this column to null through the string API.
            ' For example, s_Empresa_AdCont = "" nulls the column, while "3" stores 3.
            If String.Empty = value Then
                MyBase.SetColumnNull(_AdiantamentoContrato.ColumnNames.Empresa_AdCont)
            Else
                ' SetShortAsString turns the text into a value, and assigning it through the typed
                ' property writes the row.
                Me.Empresa_AdCont = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_Empresa_AdCont, going through the Integer conversions.
    ''' </summary>
    Public Overridable Property s_Contrato_AdCont() As String
        Get
            If Me.IsColumnNull(_AdiantamentoContrato.ColumnNames.Contrato_AdCont) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_AdCont, "Contrato_AdCont"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_AdiantamentoContrato.ColumnNames.Contrato_AdCont)
            Else
                Me.Contrato_AdCont = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_AdCont() As String
        Get
            If Me.IsColumnNull(_AdiantamentoContrato.ColumnNames.Num_AdCont) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_AdCont, "Num_AdCont"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_AdiantamentoContrato.ColumnNames.Num_AdCont)
            Else
                Me.Num_AdCont = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because "" is treated as null, the string API cannot store an empty Obra_AdCont; only the
    ''' typed property can attempt that.
    ''' </summary>
    Public Overridable Property s_Obra_AdCont() As String
        Get
            If Me.IsColumnNull(_AdiantamentoContrato.ColumnNames.Obra_AdCont) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_AdCont, "Obra_AdCont"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_AdiantamentoContrato.ColumnNames.Obra_AdCont)
            Else
                Me.Obra_AdCont = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_AdCont() As String
        Get
            If Me.IsColumnNull(_AdiantamentoContrato.ColumnNames.NumProc_AdCont) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_AdCont, "NumProc_AdCont"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_AdiantamentoContrato.ColumnNames.NumProc_AdCont)
            Else
                Me.NumProc_AdCont = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text is converted with SetDoubleAsString before it is stored. Empty text nulls the column
    ''' rather than storing zero.
    ''' </summary>
    Public Overridable Property s_Valor_AdCont() As String
        Get
            If Me.IsColumnNull(_AdiantamentoContrato.ColumnNames.Valor_AdCont) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_AdCont, "Valor_AdCont"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_AdiantamentoContrato.ColumnNames.Valor_AdCont)
            Else
                Me.Valor_AdCont = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text goes through SetDateTimeAsString, and reading back uses GetDateTimeAsString. Empty text
    ''' in either direction means null.
    ''' </summary>
    Public Overridable Property s_DataCad_AdCont() As String
        Get
            If Me.IsColumnNull(_AdiantamentoContrato.ColumnNames.DataCad_AdCont) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_AdCont, "DataCad_AdCont"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_AdiantamentoContrato.ColumnNames.DataCad_AdCont)
            Else
                Me.DataCad_AdCont = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same as s_Obra_AdCont: the only difference from the typed property is that "" and null are
    ''' treated as the same thing.
    ''' </summary>
    Public Overridable Property s_UsrCad_AdCont() As String
        Get
            If Me.IsColumnNull(_AdiantamentoContrato.ColumnNames.UsrCad_AdCont) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_AdCont, "UsrCad_AdCont"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_AdiantamentoContrato.ColumnNames.UsrCad_AdCont)
            Else
                Me.UsrCad_AdCont = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer pattern again; AddNew and GetInfoData treat this column as nullable.
    ''' </summary>
    Public Overridable Property s_NumCot_AdCont() As String
        Get
            If Me.IsColumnNull(_AdiantamentoContrato.ColumnNames.NumCot_AdCont) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_AdCont, "NumCot_AdCont"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_AdiantamentoContrato.ColumnNames.NumCot_AdCont)
            Else
                Me.NumCot_AdCont = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte conversions; empty text nulls the column.
    ''' </summary>
    Public Overridable Property s_CalcDesc_AdCont() As String
        Get
            If Me.IsColumnNull(_AdiantamentoContrato.ColumnNames.CalcDesc_AdCont) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CalcDesc_AdCont, "CalcDesc_AdCont"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_AdiantamentoContrato.ColumnNames.CalcDesc_AdCont)
            Else
                Me.CalcDesc_AdCont = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean conversions through GetBooleanAsString and SetBooleanAsString; empty text nulls the
    ''' column.
    ''' </summary>
    Public Overridable Property s_DescontoVinc_AdCont() As String
        Get
            If Me.IsColumnNull(_AdiantamentoContrato.ColumnNames.DescontoVinc_AdCont) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.DescontoVinc_AdCont, "DescontoVinc_AdCont"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_AdiantamentoContrato.ColumnNames.DescontoVinc_AdCont)
            Else
                Me.DescontoVinc_AdCont = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double conversions for the total; empty text nulls the column.
    ''' </summary>
    Public Overridable Property s_Total_AdCont() As String
        Get
            If Me.IsColumnNull(_AdiantamentoContrato.ColumnNames.Total_AdCont) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Total_AdCont, "Total_AdCont"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(_AdiantamentoContrato.ColumnNames.Total_AdCont)
            Else
                Me.Total_AdCont = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lazily creates one WhereClause per entity. Where parameters fetched through it stay cached
    ''' until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
    
    ''' <summary>
    ''' Lazily creates one AggregateClause per entity, cached in the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
    
    ''' <summary>
    ''' Both clause objects start as Nothing and are created only when Where or Aggregate is first
    ''' read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    
    ''' <summary>
    ''' Builds equality filters on this entity's Query. Each named property returns one cached
    ''' WhereParameter per column, and TearOff gives a fresh one on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> 
    Public Class WhereClause
      
        ''' <summary>
        ''' Keeps the owning entity so that new parameters can be added to its Query under its
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
      	
        ''' <summary>
        ''' The tear-off helper is created once and reused. Each of its column properties still
        ''' makes a new parameter on every read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
              If _tearOff Is Nothing Then
                  _tearOff = new TearOffWhereParameter(Me)
              End If
                
              Return _tearOff
            End Get
        End Property
 
        ''' <summary>
        ''' Every property here constructs a new WhereParameter with the Equal operand and registers
        ''' it immediately, so reading a property twice adds two conditions on that column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        	
            Public ReadOnly Property Empresa_AdCont() As WhereParameter
                Get
                    ' Equal is only the starting operand. The caller gets the object back and can
                    ' change it before the query runs.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_AdCont, Parameters.Empresa_AdCont, WhereParameter.Operand.Equal)
                    ' Registration happens as a side effect of the getter, so even reading this
                    ' property without using the result adds a condition.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same construction as Empresa_AdCont, for Contrato_AdCont.
            ''' </summary>
            Public ReadOnly Property Contrato_AdCont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_AdCont, Parameters.Contrato_AdCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_AdCont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_AdCont, Parameters.Num_AdCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_AdCont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_AdCont, Parameters.Obra_AdCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_AdCont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_AdCont, Parameters.NumProc_AdCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_AdCont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_AdCont, Parameters.Valor_AdCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_AdCont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_AdCont, Parameters.DataCad_AdCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_AdCont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_AdCont, Parameters.UsrCad_AdCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCot_AdCont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCot_AdCont, Parameters.NumCot_AdCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CalcDesc_AdCont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CalcDesc_AdCont, Parameters.CalcDesc_AdCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescontoVinc_AdCont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescontoVinc_AdCont, Parameters.DescontoVinc_AdCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The last tear-off; as with the others, one condition is added for each read.
            ''' </summary>
            Public ReadOnly Property Total_AdCont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Total_AdCont, Parameters.Total_AdCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
		
        ''' <summary>
        ''' The first read builds the parameter through TearOff and caches it. Later reads return
        ''' the same object, so setting a value twice changes one condition instead of adding
        ''' another.
        ''' </summary>
        Public ReadOnly Property Empresa_AdCont() As WhereParameter 
            Get
                ' The cache check is what separates this property from TearOff.Empresa_AdCont,
                ' which would register a second parameter.
                If _Empresa_AdCont_W Is Nothing Then
                    _Empresa_AdCont_W = TearOff.Empresa_AdCont
                End If
                Return _Empresa_AdCont_W
            End Get
        End Property

        Public ReadOnly Property Contrato_AdCont() As WhereParameter 
            Get
                If _Contrato_AdCont_W Is Nothing Then
                    _Contrato_AdCont_W = TearOff.Contrato_AdCont
                End If
                Return _Contrato_AdCont_W
            End Get
        End Property

        Public ReadOnly Property Num_AdCont() As WhereParameter 
            Get
                If _Num_AdCont_W Is Nothing Then
                    _Num_AdCont_W = TearOff.Num_AdCont
                End If
                Return _Num_AdCont_W
            End Get
        End Property

        Public ReadOnly Property Obra_AdCont() As WhereParameter 
            Get
                If _Obra_AdCont_W Is Nothing Then
                    _Obra_AdCont_W = TearOff.Obra_AdCont
                End If
                Return _Obra_AdCont_W
            End Get
        End Property

        Public ReadOnly Property NumProc_AdCont() As WhereParameter 
            Get
                If _NumProc_AdCont_W Is Nothing Then
                    _NumProc_AdCont_W = TearOff.NumProc_AdCont
                End If
                Return _NumProc_AdCont_W
            End Get
        End Property

        Public ReadOnly Property Valor_AdCont() As WhereParameter 
            Get
                If _Valor_AdCont_W Is Nothing Then
                    _Valor_AdCont_W = TearOff.Valor_AdCont
                End If
                Return _Valor_AdCont_W
            End Get
        End Property

        Public ReadOnly Property DataCad_AdCont() As WhereParameter 
            Get
                If _DataCad_AdCont_W Is Nothing Then
                    _DataCad_AdCont_W = TearOff.DataCad_AdCont
                End If
                Return _DataCad_AdCont_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_AdCont() As WhereParameter 
            Get
                If _UsrCad_AdCont_W Is Nothing Then
                    _UsrCad_AdCont_W = TearOff.UsrCad_AdCont
                End If
                Return _UsrCad_AdCont_W
            End Get
        End Property

        Public ReadOnly Property NumCot_AdCont() As WhereParameter 
            Get
                If _NumCot_AdCont_W Is Nothing Then
                    _NumCot_AdCont_W = TearOff.NumCot_AdCont
                End If
                Return _NumCot_AdCont_W
            End Get
        End Property

        Public ReadOnly Property CalcDesc_AdCont() As WhereParameter 
            Get
                If _CalcDesc_AdCont_W Is Nothing Then
                    _CalcDesc_AdCont_W = TearOff.CalcDesc_AdCont
                End If
                Return _CalcDesc_AdCont_W
            End Get
        End Property

        Public ReadOnly Property DescontoVinc_AdCont() As WhereParameter 
            Get
                If _DescontoVinc_AdCont_W Is Nothing Then
                    _DescontoVinc_AdCont_W = TearOff.DescontoVinc_AdCont
                End If
                Return _DescontoVinc_AdCont_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in the same way as the other columns.
        ''' </summary>
        Public ReadOnly Property Total_AdCont() As WhereParameter 
            Get
                If _Total_AdCont_W Is Nothing Then
                    _Total_AdCont_W = TearOff.Total_AdCont
                End If
                Return _Total_AdCont_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. They are cleared only by WhereClauseReset.
        ''' </summary>
        Private _Empresa_AdCont_W As WhereParameter = Nothing
        Private _Contrato_AdCont_W As WhereParameter = Nothing
        Private _Num_AdCont_W As WhereParameter = Nothing
        Private _Obra_AdCont_W As WhereParameter = Nothing
        Private _NumProc_AdCont_W As WhereParameter = Nothing
        Private _Valor_AdCont_W As WhereParameter = Nothing
        Private _DataCad_AdCont_W As WhereParameter = Nothing
        Private _UsrCad_AdCont_W As WhereParameter = Nothing
        Private _NumCot_AdCont_W As WhereParameter = Nothing
        Private _CalcDesc_AdCont_W As WhereParameter = Nothing
        Private _DescontoVinc_AdCont_W As WhereParameter = Nothing
        Private _Total_AdCont_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached where parameter and empties the Query's where list. Doing both keeps
        ''' later reads from returning objects that are no longer in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_AdCont_W = Nothing
        _Contrato_AdCont_W = Nothing
        _Num_AdCont_W = Nothing
        _Obra_AdCont_W = Nothing
        _NumProc_AdCont_W = Nothing
        _Valor_AdCont_W = Nothing
        _DataCad_AdCont_W = Nothing
        _UsrCad_AdCont_W = Nothing
        _NumCot_AdCont_W = Nothing
        _CalcDesc_AdCont_W = Nothing
        _DescontoVinc_AdCont_W = Nothing
        _Total_AdCont_W = Nothing
            ' Flushing comes after the local slots are cleared, so the next property read creates
            ' and registers a new parameter.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As tearOffWhereParameter
    End Class
	
    ''' <summary>
    ''' Counterpart of WhereClause for aggregate parameters. It uses the same caching scheme, but
    ''' registration does not pass the table name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> 
    Public Class AggregateClause
      
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        	
        ''' <summary>
        ''' Created once and reused; each of its properties still adds a new AggregateParameter on
        ''' every read.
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
        ''' Each property builds an AggregateParameter from the column name and its Parameters
        ''' definition, then adds it to the Query at once.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
            
            Public ReadOnly Property Empresa_AdCont() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_AdCont, Parameters.Empresa_AdCont)
                    ' AddAggregateParameter takes only the parameter, unlike the where version,
                    ' which also takes QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_AdCont() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_AdCont, Parameters.Contrato_AdCont)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_AdCont() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_AdCont, Parameters.Num_AdCont)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_AdCont() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_AdCont, Parameters.Obra_AdCont)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_AdCont() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_AdCont, Parameters.NumProc_AdCont)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_AdCont() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_AdCont, Parameters.Valor_AdCont)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_AdCont() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_AdCont, Parameters.DataCad_AdCont)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_AdCont() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_AdCont, Parameters.UsrCad_AdCont)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCot_AdCont() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_AdCont, Parameters.NumCot_AdCont)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CalcDesc_AdCont() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CalcDesc_AdCont, Parameters.CalcDesc_AdCont)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescontoVinc_AdCont() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescontoVinc_AdCont, Parameters.DescontoVinc_AdCont)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Total_AdCont() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Total_AdCont, Parameters.Total_AdCont)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
        	
        ''' <summary>
        ''' Caches the first tear-off result, so repeated reads refer to one aggregate entry.
        ''' </summary>
        Public ReadOnly Property Empresa_AdCont() As AggregateParameter 
            Get
                If _Empresa_AdCont_W Is Nothing Then
                    _Empresa_AdCont_W = TearOff.Empresa_AdCont
                End If
                Return _Empresa_AdCont_W
            End Get
        End Property

        Public ReadOnly Property Contrato_AdCont() As AggregateParameter 
            Get
                If _Contrato_AdCont_W Is Nothing Then
                    _Contrato_AdCont_W = TearOff.Contrato_AdCont
                End If
                Return _Contrato_AdCont_W
            End Get
        End Property

        Public ReadOnly Property Num_AdCont() As AggregateParameter 
            Get
                If _Num_AdCont_W Is Nothing Then
                    _Num_AdCont_W = TearOff.Num_AdCont
                End If
                Return _Num_AdCont_W
            End Get
        End Property

        Public ReadOnly Property Obra_AdCont() As AggregateParameter 
            Get
                If _Obra_AdCont_W Is Nothing Then
                    _Obra_AdCont_W = TearOff.Obra_AdCont
                End If
                Return _Obra_AdCont_W
            End Get
        End Property

        Public ReadOnly Property NumProc_AdCont() As AggregateParameter 
            Get
                If _NumProc_AdCont_W Is Nothing Then
                    _NumProc_AdCont_W = TearOff.NumProc_AdCont
                End If
                Return _NumProc_AdCont_W
            End Get
        End Property

        Public ReadOnly Property Valor_AdCont() As AggregateParameter 
            Get
                If _Valor_AdCont_W Is Nothing Then
                    _Valor_AdCont_W = TearOff.Valor_AdCont
                End If
                Return _Valor_AdCont_W
            End Get
        End Property

        Public ReadOnly Property DataCad_AdCont() As AggregateParameter 
            Get
                If _DataCad_AdCont_W Is Nothing Then
                    _DataCad_AdCont_W = TearOff.DataCad_AdCont
                End If
                Return _DataCad_AdCont_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_AdCont() As AggregateParameter 
            Get
                If _UsrCad_AdCont_W Is Nothing Then
                    _UsrCad_AdCont_W = TearOff.UsrCad_AdCont
                End If
                Return _UsrCad_AdCont_W
            End Get
        End Property

        Public ReadOnly Property NumCot_AdCont() As AggregateParameter 
            Get
                If _NumCot_AdCont_W Is Nothing Then
                    _NumCot_AdCont_W = TearOff.NumCot_AdCont
                End If
                Return _NumCot_AdCont_W
            End Get
        End Property

        Public ReadOnly Property CalcDesc_AdCont() As AggregateParameter 
            Get
                If _CalcDesc_AdCont_W Is Nothing Then
                    _CalcDesc_AdCont_W = TearOff.CalcDesc_AdCont
                End If
                Return _CalcDesc_AdCont_W
            End Get
        End Property

        Public ReadOnly Property DescontoVinc_AdCont() As AggregateParameter 
            Get
                If _DescontoVinc_AdCont_W Is Nothing Then
                    _DescontoVinc_AdCont_W = TearOff.DescontoVinc_AdCont
                End If
                Return _DescontoVinc_AdCont_W
            End Get
        End Property

        Public ReadOnly Property Total_AdCont() As AggregateParameter 
            Get
                If _Total_AdCont_W Is Nothing Then
                    _Total_AdCont_W = TearOff.Total_AdCont
                End If
                Return _Total_AdCont_W
            End Get
        End Property

        ''' <summary>
        ''' One cached aggregate parameter per column; cleared only by AggregateClauseReset.
        ''' </summary>
        Private _Empresa_AdCont_W As AggregateParameter = Nothing
        Private _Contrato_AdCont_W As AggregateParameter = Nothing
        Private _Num_AdCont_W As AggregateParameter = Nothing
        Private _Obra_AdCont_W As AggregateParameter = Nothing
        Private _NumProc_AdCont_W As AggregateParameter = Nothing
        Private _Valor_AdCont_W As AggregateParameter = Nothing
        Private _DataCad_AdCont_W As AggregateParameter = Nothing
        Private _UsrCad_AdCont_W As AggregateParameter = Nothing
        Private _NumCot_AdCont_W As AggregateParameter = Nothing
        Private _CalcDesc_AdCont_W As AggregateParameter = Nothing
        Private _DescontoVinc_AdCont_W As AggregateParameter = Nothing
        Private _Total_AdCont_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate parameters and then flushes the Query's aggregate list,
        ''' mirroring WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_AdCont_W = Nothing
        _Contrato_AdCont_W = Nothing
        _Num_AdCont_W = Nothing
        _Obra_AdCont_W = Nothing
        _NumProc_AdCont_W = Nothing
        _Valor_AdCont_W = Nothing
        _DataCad_AdCont_W = Nothing
        _UsrCad_AdCont_W = Nothing
        _NumCot_AdCont_W = Nothing
        _CalcDesc_AdCont_W = Nothing
        _DescontoVinc_AdCont_W = Nothing
        _Total_AdCont_W = Nothing
            ' After the flush, the next property read registers a new aggregate parameter.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As tearOffAggregateParameter
    End Class	   	
    
    ''' <summary>
    ''' Builds a positional INSERT covering all twelve columns, one "?" per parameter, in the exact
    ''' order CreateParameters appends them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
    
        Dim cmd as Command = new Command()
        Dim sbFields as new StringBuilder()
        Dim sbValues as new StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The parameters are appended before the text is built, because the column list is derived
        ' from them.
        CreateParameters(cmd)

        ' Each pass adds "[Name]," to the field list and "?," to the value list, so the two lists
        ' always stay the same length.
        For each p as Parameter In cmd.Parameters
            sbFields.Append("[")
            ' Stripping "@" turns "@Empresa_AdCont" into the column name "Empresa_AdCont". This
            ' relies on every Parameters name being "@" followed by the column name.
            sbFields.Append(p.Name.Replace("@",""))
            sbFields.Append("],")
            sbValues.Append("?,")
        Next

        ' ToString(0, Length - 1) removes the trailing comma. The result reads: INSERT INTO
        ' [AdiantamentoContrato] ([Empresa_AdCont],[Contrato_AdCont],...,[Total_AdCont]) VALUES
        ' (?,?,?,?,?,?,?,?,?,?,?,?) with two trailing spaces.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", 	MyBase.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbValues.ToString(0, sbValues.Length - 1))

        Return cmd
        
    End Function
	
    ''' <summary>
    ''' Update uses the same twelve parameters, and the base GetSQLUpdate produces the statement
    ''' text from them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
    
        Dim cmd as Command = new Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The parameters are appended first so that GetSQLUpdate receives the full list.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
        
    End Function

    ''' <summary>
    ''' Builds a DELETE limited by the key, using the three key parameters only.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
    
        Dim sbWhere as new StringBuilder()
        Dim cmd as Command = new Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The key parameters are appended in the order Empresa, Contrato, Num, the same order
        ' LoadByPrimaryKey uses.
        cmd.Parameters.Append(Parameters.Empresa_AdCont)
        cmd.Parameters.Append(Parameters.Contrato_AdCont)
        cmd.Parameters.Append(Parameters.Num_AdCont)
        ' CommandText starts with the text returned by CriaDeclaracaoParametros for these
        ' parameters, and the DELETE is appended to it.
        cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    
        
        ' For example: the declaration text, then "DELETE FROM [AdiantamentoContrato] WHERE ",
        ' then the base key predicate.
        cmd.CommandText += "DELETE FROM [" & MyBase.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        
        Return cmd
        
    End Function
	
    ' Private functions
    Private Sub CreateParameters(ByVal cmd as Command)
    
        ' The order here fixes which "?" in the INSERT corresponds to which value, and it also
        ' sets the order GetSQLUpdate receives. Adding a column means adding it here in the right
        ' place.
        cmd.Parameters.Append(Parameters.Empresa_AdCont)
        cmd.Parameters.Append(Parameters.Contrato_AdCont)
        cmd.Parameters.Append(Parameters.Num_AdCont)
        cmd.Parameters.Append(Parameters.Obra_AdCont)
        cmd.Parameters.Append(Parameters.NumProc_AdCont)
        cmd.Parameters.Append(Parameters.Valor_AdCont)
        cmd.Parameters.Append(Parameters.DataCad_AdCont)
        cmd.Parameters.Append(Parameters.UsrCad_AdCont)
        cmd.Parameters.Append(Parameters.NumCot_AdCont)
        cmd.Parameters.Append(Parameters.CalcDesc_AdCont)
        cmd.Parameters.Append(Parameters.DescontoVinc_AdCont)
        cmd.Parameters.Append(Parameters.Total_AdCont)
    
    End Sub
	
    ''' <summary>
    ''' Key columns in the order Contrato, Empresa, Num. The base key helpers, such as
    ''' GetWherePrimaryKey and FindByPrimaryKey, build on this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(){"Contrato_AdCont", "Empresa_AdCont", "Num_AdCont"}
    End Function
    
    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward. Any
    ''' Index of zero or less lands on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index as Integer)
        
        ' An Index at or past RowCount walks to the last row, leaving the cursor there.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For track as Integer = 0 To RowCount - 2
                MyBase.MoveNext()
            Next track
        ElseIf Index <= 0 Then
            ' Negative values are treated the same as zero.
            MyBase.Rewind()
        Else
            ' With 5 rows and Index 3, the loop runs for track 0 to 2, making three MoveNext
            ' calls, and the cursor stops on the fourth row. With Index 9, the first branch makes
            ' four moves and stops on the fifth row.
            MyBase.Rewind()
            For track as Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next track
        End If
        
    End Sub
    
    ' Join
    
    Private _joins as JoinsProxy = Nothing
	
    ''' <summary>
    ''' Creates the JoinsProxy on first access and hands it to the Query once. Later reads return
    ''' the same proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() as JoinsProxy
        Get
            If _joins is Nothing  Then
                _joins = new JoinsProxy()    
                ' SetJoins runs only when the proxy is created, so the Query always holds the
                ' instance this property returns.
                MyBase.Query.SetJoins(_joins)
            End If
        
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps a JoinParameter from the proxy. The conditions themselves live on that shared
    ''' JoinParameter, while each wrapper keeps its own cache of condition objects.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause
    
        ''' <summary>
        ''' Stores the JoinParameter that every member of this wrapper reads and changes.
        ''' </summary>
        Public Sub New(ByVal JParameter as JoinParameter)
            Me._joinparameter = JParameter
        End Sub
      	
        ''' <summary>
        ''' Created once per wrapper. Its properties look up conditions on the shared JoinParameter
        ''' before creating new ones.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
              If _tearOff Is Nothing Then
                  _tearOff = new TearOffJoinParameter(Me._joinparameter)
              End If
                
              Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards the column to the JoinParameter, so the joined table's column is added to the
        ''' results.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName as String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        
        ''' <summary>
        ''' Removes every result column that was added from the joined table.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
    
        ''' <summary>
        ''' Clears the conditions on the shared JoinParameter and the conditions cached on this
        ''' wrapper.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_AdCont_J = Nothing
            Me._Contrato_AdCont_J = Nothing
            Me._Num_AdCont_J = Nothing
            Me._Obra_AdCont_J = Nothing
            Me._NumProc_AdCont_J = Nothing
            Me._Valor_AdCont_J = Nothing
            Me._DataCad_AdCont_J = Nothing
            Me._UsrCad_AdCont_J = Nothing
            Me._NumCot_AdCont_J = Nothing
            Me._CalcDesc_AdCont_J = Nothing
            Me._DescontoVinc_AdCont_J = Nothing
            Me._Total_AdCont_J = Nothing
        End Sub
    
        ''' <summary>
        ''' Returns the condition stored under a key built from the column name, creating and
        ''' registering one if none exists. When an existing condition is found, the Operand
        ''' argument is not applied to it.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
        
            Dim _joinCond As JoinCondition
            Dim strFromJC as String
        
            ' With no source clause the key is the bare column name. For example,
            ' Parameters.Contrato_AdCont gives "Contrato_AdCont", the same key the tear-off
            ' properties use.
            If FromJoinClause Is Nothing Then
                strFromJC = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose alias is C, the key becomes "[C].[Contrato_AdCont]",
                ' which ties the condition to that joined table.
                strFromJC = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
        
            ' The lookup key is also the first constructor argument below, so calling again with
            ' the same inputs returns the same condition instead of a duplicate.
            If Me._joinparameter.JoinConditions.ContainsKey(strFromJC) then
                _joinCond = Me._joinparameter.JoinConditions(strFromJC)
            Else
            
                ' A new condition carries the key string, the parameter and the chosen Operand.
                ' The table-name argument is Nothing, whereas the tear-off passes
                ' "AdiantamentoContrato".
                _joinCond = New JoinCondition(strFromJC, ColumnParameter ,"", Operand, False, Nothing, Nothing)
            
                Me._joinparameter.AddJoinCondition(_joinCond)
            end if
            
            Return _joinCond
        End Function
        
        ''' <summary>
        ''' Cached per wrapper. Because JoinsProxy returns a new wrapper on each lookup, this cache
        ''' lasts only as long as the caller keeps that wrapper.
        ''' </summary>
        Public ReadOnly Property Empresa_AdCont() As JoinCondition 
            Get
                If _Empresa_AdCont_J Is Nothing Then
                    _Empresa_AdCont_J = TearOff.Empresa_AdCont
                End If
                Return _Empresa_AdCont_J
            End Get
        End Property

        Public ReadOnly Property Contrato_AdCont() As JoinCondition 
            Get
                If _Contrato_AdCont_J Is Nothing Then
                    _Contrato_AdCont_J = TearOff.Contrato_AdCont
                End If
                Return _Contrato_AdCont_J
            End Get
        End Property

        Public ReadOnly Property Num_AdCont() As JoinCondition 
            Get
                If _Num_AdCont_J Is Nothing Then
                    _Num_AdCont_J = TearOff.Num_AdCont
                End If
                Return _Num_AdCont_J
            End Get
        End Property

        Public ReadOnly Property Obra_AdCont() As JoinCondition 
            Get
                If _Obra_AdCont_J Is Nothing Then
                    _Obra_AdCont_J = TearOff.Obra_AdCont
                End If
                Return _Obra_AdCont_J
            End Get
        End Property

        Public ReadOnly Property NumProc_AdCont() As JoinCondition 
            Get
                If _NumProc_AdCont_J Is Nothing Then
                    _NumProc_AdCont_J = TearOff.NumProc_AdCont
                End If
                Return _NumProc_AdCont_J
            End Get
        End Property

        Public ReadOnly Property Valor_AdCont() As JoinCondition 
            Get
                If _Valor_AdCont_J Is Nothing Then
                    _Valor_AdCont_J = TearOff.Valor_AdCont
                End If
                Return _Valor_AdCont_J
            End Get
        End Property

        Public ReadOnly Property DataCad_AdCont() As JoinCondition 
            Get
                If _DataCad_AdCont_J Is Nothing Then
                    _DataCad_AdCont_J = TearOff.DataCad_AdCont
                End If
                Return _DataCad_AdCont_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_AdCont() As JoinCondition 
            Get
                If _UsrCad_AdCont_J Is Nothing Then
                    _UsrCad_AdCont_J = TearOff.UsrCad_AdCont
                End If
                Return _UsrCad_AdCont_J
            End Get
        End Property

        Public ReadOnly Property NumCot_AdCont() As JoinCondition 
            Get
                If _NumCot_AdCont_J Is Nothing Then
                    _NumCot_AdCont_J = TearOff.NumCot_AdCont
                End If
                Return _NumCot_AdCont_J
            End Get
        End Property

        Public ReadOnly Property CalcDesc_AdCont() As JoinCondition 
            Get
                If _CalcDesc_AdCont_J Is Nothing Then
                    _CalcDesc_AdCont_J = TearOff.CalcDesc_AdCont
                End If
                Return _CalcDesc_AdCont_J
            End Get
        End Property

        Public ReadOnly Property DescontoVinc_AdCont() As JoinCondition 
            Get
                If _DescontoVinc_AdCont_J Is Nothing Then
                    _DescontoVinc_AdCont_J = TearOff.DescontoVinc_AdCont
                End If
                Return _DescontoVinc_AdCont_J
            End Get
        End Property

        Public ReadOnly Property Total_AdCont() As JoinCondition 
            Get
                If _Total_AdCont_J Is Nothing Then
                    _Total_AdCont_J = TearOff.Total_AdCont
                End If
                Return _Total_AdCont_J
            End Get
        End Property

   
        ''' <summary>
        ''' Finds or creates one condition per column on the shared JoinParameter, using an Equal
        ''' operand and the table name AdiantamentoContrato.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        	
            Public ReadOnly Property Empresa_AdCont() As JoinCondition
                Get
                    Dim Join As JoinCondition
        
                    ' Checking the dictionary first means that repeated reads, even through
                    ' different wrappers, return the condition already stored rather than adding a
                    ' second one.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_AdCont") then
                        Join = Me._clause.JoinConditions("Empresa_AdCont")
                    Else
                        ' A new condition is keyed by ColumnNames.Empresa_AdCont, which equals the
                        ' literal used in the ContainsKey check above it.
                        Join = New JoinCondition(ColumnNames.Empresa_AdCont,Parameters.Empresa_AdCont,"", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoContrato")
                        Me._clause.AddJoinCondition(Join)
                        
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property Contrato_AdCont() As JoinCondition
                Get
                    Dim Join As JoinCondition
        
                    If Me._clause.JoinConditions.ContainsKey("Contrato_AdCont") then
                        Join = Me._clause.JoinConditions("Contrato_AdCont")
                    Else
                        Join = New JoinCondition(ColumnNames.Contrato_AdCont,Parameters.Contrato_AdCont,"", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoContrato")
                        Me._clause.AddJoinCondition(Join)
                        
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property Num_AdCont() As JoinCondition
                Get
                    Dim Join As JoinCondition
        
                    If Me._clause.JoinConditions.ContainsKey("Num_AdCont") then
                        Join = Me._clause.JoinConditions("Num_AdCont")
                    Else
                        Join = New JoinCondition(ColumnNames.Num_AdCont,Parameters.Num_AdCont,"", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoContrato")
                        Me._clause.AddJoinCondition(Join)
                        
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property Obra_AdCont() As JoinCondition
                Get
                    Dim Join As JoinCondition
        
                    If Me._clause.JoinConditions.ContainsKey("Obra_AdCont") then
                        Join = Me._clause.JoinConditions("Obra_AdCont")
                    Else
                        Join = New JoinCondition(ColumnNames.Obra_AdCont,Parameters.Obra_AdCont,"", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoContrato")
                        Me._clause.AddJoinCondition(Join)
                        
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property NumProc_AdCont() As JoinCondition
                Get
                    Dim Join As JoinCondition
        
                    If Me._clause.JoinConditions.ContainsKey("NumProc_AdCont") then
                        Join = Me._clause.JoinConditions("NumProc_AdCont")
                    Else
                        Join = New JoinCondition(ColumnNames.NumProc_AdCont,Parameters.NumProc_AdCont,"", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoContrato")
                        Me._clause.AddJoinCondition(Join)
                        
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property Valor_AdCont() As JoinCondition
                Get
                    Dim Join As JoinCondition
        
                    If Me._clause.JoinConditions.ContainsKey("Valor_AdCont") then
                        Join = Me._clause.JoinConditions("Valor_AdCont")
                    Else
                        Join = New JoinCondition(ColumnNames.Valor_AdCont,Parameters.Valor_AdCont,"", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoContrato")
                        Me._clause.AddJoinCondition(Join)
                        
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property DataCad_AdCont() As JoinCondition
                Get
                    Dim Join As JoinCondition
        
                    If Me._clause.JoinConditions.ContainsKey("DataCad_AdCont") then
                        Join = Me._clause.JoinConditions("DataCad_AdCont")
                    Else
                        Join = New JoinCondition(ColumnNames.DataCad_AdCont,Parameters.DataCad_AdCont,"", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoContrato")
                        Me._clause.AddJoinCondition(Join)
                        
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property UsrCad_AdCont() As JoinCondition
                Get
                    Dim Join As JoinCondition
        
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_AdCont") then
                        Join = Me._clause.JoinConditions("UsrCad_AdCont")
                    Else
                        Join = New JoinCondition(ColumnNames.UsrCad_AdCont,Parameters.UsrCad_AdCont,"", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoContrato")
                        Me._clause.AddJoinCondition(Join)
                        
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property NumCot_AdCont() As JoinCondition
                Get
                    Dim Join As JoinCondition
        
                    If Me._clause.JoinConditions.ContainsKey("NumCot_AdCont") then
                        Join = Me._clause.JoinConditions("NumCot_AdCont")
                    Else
                        Join = New JoinCondition(ColumnNames.NumCot_AdCont,Parameters.NumCot_AdCont,"", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoContrato")
                        Me._clause.AddJoinCondition(Join)
                        
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property CalcDesc_AdCont() As JoinCondition
                Get
                    Dim Join As JoinCondition
        
                    If Me._clause.JoinConditions.ContainsKey("CalcDesc_AdCont") then
                        Join = Me._clause.JoinConditions("CalcDesc_AdCont")
                    Else
                        Join = New JoinCondition(ColumnNames.CalcDesc_AdCont,Parameters.CalcDesc_AdCont,"", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoContrato")
                        Me._clause.AddJoinCondition(Join)
                        
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property DescontoVinc_AdCont() As JoinCondition
                Get
                    Dim Join As JoinCondition
        
                    If Me._clause.JoinConditions.ContainsKey("DescontoVinc_AdCont") then
                        Join = Me._clause.JoinConditions("DescontoVinc_AdCont")
                    Else
                        Join = New JoinCondition(ColumnNames.DescontoVinc_AdCont,Parameters.DescontoVinc_AdCont,"", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoContrato")
                        Me._clause.AddJoinCondition(Join)
                        
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property Total_AdCont() As JoinCondition
                Get
                    Dim Join As JoinCondition
        
                    If Me._clause.JoinConditions.ContainsKey("Total_AdCont") then
                        Join = Me._clause.JoinConditions("Total_AdCont")
                    Else
                        Join = New JoinCondition(ColumnNames.Total_AdCont,Parameters.Total_AdCont,"", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoContrato")
                        Me._clause.AddJoinCondition(Join)
                        
                    End If
                    Return Join
                End Get
            End Property

	
            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary every property here reads and
            ''' fills.
            ''' </summary>
            Private _clause as JoinParameter

        End Class
        
        ''' <summary>
        ''' Per-wrapper caches of conditions. ClearJoinConditions resets them together with the
        ''' shared dictionary.
        ''' </summary>
        Private _Empresa_AdCont_J As JoinCondition = Nothing
        Private _Contrato_AdCont_J As JoinCondition = Nothing
        Private _Num_AdCont_J As JoinCondition = Nothing
        Private _Obra_AdCont_J As JoinCondition = Nothing
        Private _NumProc_AdCont_J As JoinCondition = Nothing
        Private _Valor_AdCont_J As JoinCondition = Nothing
        Private _DataCad_AdCont_J As JoinCondition = Nothing
        Private _UsrCad_AdCont_J As JoinCondition = Nothing
        Private _NumCot_AdCont_J As JoinCondition = Nothing
        Private _CalcDesc_AdCont_J As JoinCondition = Nothing
        Private _DescontoVinc_AdCont_J As JoinCondition = Nothing
        Private _Total_AdCont_J As JoinCondition = Nothing

        ''' <summary>
        ''' The shared JoinParameter behind this wrapper. It is set only through the constructor.
        ''' </summary>
        Private _joinparameter as JoinParameter
        Private _tearOff as tearOffJoinParameter

    End Class
    
    ''' <summary>
    ''' A list of join parameters keyed by alias, with a default indexer that wraps each entry.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
    
        ' property bag access ('Contained Join')
        Default Public ReadOnly Property Item(ByVal JoinedAlias as String) as JoinClause  
            Get
                ' A known alias yields a new JoinClause over the stored parameter, and an unknown
                ' alias yields Nothing. Callers must check for Nothing before reading conditions.
                If MyBase.Contains(JoinedAlias) Then
                     Return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
                
            End Get
        End Property
           
    End Class
  
    ' End Join
    
	
    Private Sub ValidaDados(ByVal objAdiantamentoContratoInfo As AdiantamentoContratoInfo)
        ' Runs the required-field check. The bare Throw rethrows the same exception with its
        ' original stack trace.
        Try
            ValidaDadosNotNull(objAdiantamentoContratoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    Private Sub ValidaDELETE(ByVal Contrato_AdCont As Integer, ByVal Empresa_AdCont As Int16, ByVal Num_AdCont As Integer)
        
    End Sub
	
    ''' <summary>
    ''' Gathers the names of every missing required field into one comma-terminated list, for
    ''' example "Obra_AdCont,UsrCad_AdCont,". It then throws once, so the caller sees all the
    ''' failures together.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAdiantamentoContratoInfo As AdiantamentoContratoInfo)
        Dim Campos As String = ""
        Try
      
            ' Only Nothing counts as missing here. An empty string passes this check.
            If objAdiantamentoContratoInfo.Obra_AdCont Is Nothing Then
                Campos += "Obra_AdCont,"
            End If
      
            If objAdiantamentoContratoInfo.DataCad_AdCont = "#12:00:00 AM#" Then
                Campos += "DataCad_AdCont,"
            End If
      
            If objAdiantamentoContratoInfo.UsrCad_AdCont Is Nothing Then
                Campos += "UsrCad_AdCont,"
            End If
      
            ' An empty list means every check passed and nothing is thrown.
            If Not Campos = "" Then
                ' The exception carries the collected field names, trailing comma included, as its
                ' second argument.
                Throw New ExceptionValoresInvalidos("", Campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    ''' <summary>
    ''' Validates the info object, then makes sure the cursor is on a row for its key and copies
    ''' every field from the info object into that row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAdiantamentoContratoInfo As AdiantamentoContratoInfo)
        Try
            ValidaDados(objAdiantamentoContratoInfo)
            ' When rows are already loaded, the key is searched for first, so an existing row is
            ' updated rather than added a second time.
            If Not Me.RowCount = 0 Then
                MyBase.FindByPrimaryKey(objAdiantamentoContratoInfo)
                ' The search ending at EOF means no row matched, so a new row is added. Otherwise
                ' the setters below overwrite the row the search stopped on.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With an empty recordset there is nothing to search, so a new row is added
                ' directly.
                MyBase.AddNew()
            End If
            ' Key columns are written first, followed by the data columns in table order.
            Me.Empresa_AdCont = objAdiantamentoContratoInfo.Empresa_AdCont
            Me.Contrato_AdCont = objAdiantamentoContratoInfo.Contrato_AdCont
            Me.Num_AdCont = objAdiantamentoContratoInfo.Num_AdCont
            Me.Obra_AdCont = objAdiantamentoContratoInfo.Obra_AdCont
            ' NumProc_AdCont and NumCot_AdCont are the only columns copied with their null state.
            ' A null in the info object becomes a null column here instead of a default number.
            If objAdiantamentoContratoInfo.IsColumnNull(objAdiantamentoContratoInfo.ColumnNames.NumProc_AdCont) Then
                MyBase.SetColumnNull(objAdiantamentoContratoInfo.ColumnNames.NumProc_AdCont)
            Else
                Me.NumProc_AdCont = objAdiantamentoContratoInfo.NumProc_AdCont
            End If
            Me.Valor_AdCont = objAdiantamentoContratoInfo.Valor_AdCont
            Me.DataCad_AdCont = objAdiantamentoContratoInfo.DataCad_AdCont
            Me.UsrCad_AdCont = objAdiantamentoContratoInfo.UsrCad_AdCont
            If objAdiantamentoContratoInfo.IsColumnNull(objAdiantamentoContratoInfo.ColumnNames.NumCot_AdCont) Then
                MyBase.SetColumnNull(objAdiantamentoContratoInfo.ColumnNames.NumCot_AdCont)
            Else
                Me.NumCot_AdCont = objAdiantamentoContratoInfo.NumCot_AdCont
            End If
            Me.CalcDesc_AdCont = objAdiantamentoContratoInfo.CalcDesc_AdCont
            Me.DescontoVinc_AdCont = objAdiantamentoContratoInfo.DescontoVinc_AdCont
            Me.Total_AdCont = objAdiantamentoContratoInfo.Total_AdCont
        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    ''' <summary>
    ''' Checks the required fields before the base Insert sees the info object. A validation failure
    ''' stops the insert and rethrows.
    ''' </summary>
    Public Sub Insert(ByVal objAdiantamentoContratoInfo As AdiantamentoContratoInfo)
        Try
            ValidaDados(objAdiantamentoContratoInfo)
            MyBase.Insert(objAdiantamentoContratoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
  	
    ''' <summary>
    ''' Same validation as Insert, then hands the info object to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objAdiantamentoContratoInfo As AdiantamentoContratoInfo)
        Try
            ValidaDados(objAdiantamentoContratoInfo)
            MyBase.Alter(objAdiantamentoContratoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    ''' <summary>
    ''' Builds an info object that carries only the three key values and passes it to the info-based
    ''' Delete.
    ''' </summary>
    Public Sub Delete(ByVal Contrato_AdCont As Integer, ByVal Empresa_AdCont As Int16, ByVal Num_AdCont As Integer)
        Try
            ValidaDELETE(Contrato_AdCont, Empresa_AdCont, Num_AdCont)
            ' Only the key fields are set. The rest keep their defaults, which is enough for a
            ' delete by key.
            Dim objAdiantamentoContratoInfo As AdiantamentoContratoInfo = New AdiantamentoContratoInfo()
            objAdiantamentoContratoInfo.Empresa_AdCont = Empresa_AdCont
            objAdiantamentoContratoInfo.Contrato_AdCont = Contrato_AdCont
            objAdiantamentoContratoInfo.Num_AdCont = Num_AdCont
            Delete(objAdiantamentoContratoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
  	
    ''' <summary>
    ''' Deletes by key through the base class, then also removes the matching loaded row, so the
    ''' in-memory recordset no longer shows it.
    ''' </summary>
    Public Sub Delete(ByVal objAdiantamentoContratoInfo As AdiantamentoContratoInfo)
        Dim objAdiantamentoContrato As AdiantamentoContrato = New AdiantamentoContrato()
        Try
            ValidaDELETE(objAdiantamentoContratoInfo.Contrato_AdCont, objAdiantamentoContratoInfo.Empresa_AdCont, objAdiantamentoContratoInfo.Num_AdCont)
            ' The base Delete runs first. The local row is removed afterwards, and only if this
            ' call does not throw.
            MyBase.Delete(objAdiantamentoContratoInfo)
            ' With no rows loaded there is nothing local to remove, and the cursor and filter are
            ' left untouched.
            If Not Me.RowCount = 0 Then
                ' FindByPrimaryKey below moves the cursor, so the current position and filter are
                ' saved first. They are restored at the end.
                Me.ArmazenarPosicaoEFiltro()
                
                ' A separate info object holding only the key is used for the search.
                Dim objAdiantamentoContratoInfoPK as new AdiantamentoContratoInfo()
                objAdiantamentoContratoInfoPK.Empresa_AdCont = objAdiantamentoContratoInfo.Empresa_AdCont
                objAdiantamentoContratoInfoPK.Contrato_AdCont = objAdiantamentoContratoInfo.Contrato_AdCont
                objAdiantamentoContratoInfoPK.Num_AdCont = objAdiantamentoContratoInfo.Num_AdCont
                MyBase.FindByPrimaryKey(objAdiantamentoContratoInfoPK)
                ' Not EOF means the search found the deleted key among the loaded rows.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    ' adAffectCurrent settles the change on the current record only, leaving
                    ' pending edits on other rows as they were.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Must pair with ArmazenarPosicaoEFiltro above, so the caller gets back the
                ' position and filter it had before the delete.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    ''' <summary>
    ''' Copies the current row into a new info object. When there is no current row (EOF or BOF
    ''' true, as in an empty recordset) the info comes back with all fields at their defaults.
    ''' </summary>
    Public Function GetInfoData() As AdiantamentoContratoInfo
        Dim theInfo as new AdiantamentoContratoInfo()
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            theInfo.Empresa_AdCont = Me.Empresa_AdCont 
            theInfo.Contrato_AdCont = Me.Contrato_AdCont 
            theInfo.Num_AdCont = Me.Num_AdCont 
            theInfo.Obra_AdCont = Me.Obra_AdCont 
            
            ' NumProc_AdCont and NumCot_AdCont are read only when not null, so a null column
            ' leaves the info object's own default in place instead of calling GetInteger on a
            ' null.
            If Not MyBase.IsColumnNull("NumProc_AdCont") Then
                theInfo.NumProc_AdCont = Me.NumProc_AdCont 
            End If
            theInfo.Valor_AdCont = Me.Valor_AdCont 
            theInfo.DataCad_AdCont = Me.DataCad_AdCont 
            theInfo.UsrCad_AdCont = Me.UsrCad_AdCont 
            
            If Not MyBase.IsColumnNull("NumCot_AdCont") Then
                theInfo.NumCot_AdCont = Me.NumCot_AdCont 
            End If
            theInfo.CalcDesc_AdCont = Me.CalcDesc_AdCont 
            theInfo.DescontoVinc_AdCont = Me.DescontoVinc_AdCont 
            theInfo.Total_AdCont = Me.Total_AdCont 
        End If
        Return theInfo
    End Function
   
    ''' <summary>
    ''' Factory for the ADODB parameter definitions. Each property calls CriaADODBAParameter again
    ''' whenever it is read, and its name is the column name prefixed with "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> 
    Public Class Parameters
		
        ''' <summary>
        ''' SmallInt with size 0, matching the Int16 accessor for this column.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_AdCont() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_AdCont", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_AdCont() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_AdCont", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_AdCont() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_AdCont", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_AdCont() As UAUADODB.Parameter
            Get
                ' VarChar with size 5. Obra values are passed through this definition by the
                ' insert and update commands.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_AdCont", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_AdCont() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProc_AdCont", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_AdCont() As UAUADODB.Parameter
            Get
                ' Uses the adDouble overload with 18 and 15 as its extra arguments, where
                ' Total_AdCont passes 18 and 6.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_AdCont", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_AdCont() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_AdCont", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_AdCont() As UAUADODB.Parameter
            Get
                ' VarChar with size 8, for the user column checked in ValidaDadosNotNull.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_AdCont", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property NumCot_AdCont() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCot_AdCont", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CalcDesc_AdCont() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CalcDesc_AdCont", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DescontoVinc_AdCont() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescontoVinc_AdCont", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Total_AdCont() As UAUADODB.Parameter
            Get
                ' Same adDouble overload as Valor_AdCont, with 6 as the last argument.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Total_AdCont", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class

End Class
