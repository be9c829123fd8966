' Exposes the rows of the view named in QuerySource through typed properties and text (s_)
' properties, and builds the INSERT, UPDATE and DELETE commands and the filter and aggregate
' parameters for that view. Each column is repeated across several parallel lists: the two
' column-name classes, the MyFields slots, Parameters, CreateParameters, the typed and s_
' properties, AddNew and GetInfoData. Typed properties read and write the current row through
' GetField. AddNew(info) validates the info, then finds a row by key or adds one and copies the
' info in. GetInfoData copies the current row back out into a new info object.
Option Strict Off
Option Explicit On

Imports System
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Abstract data-access entity over the view named in QuerySource. With Option Strict Off,
''' implicit narrowing between the typed properties and the parsed string values compiles
''' without casts.
''' </summary>
Public MustInherit Class _VwContab_CalculoRubrica
    Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields instance per entity. Every typed property hands its slot to GetField
    ''' together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on first use by the Where property and then kept for the life of the entity.
    ''' Conditions added through it stay until WhereClauseReset is called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first use by the Aggregate property and kept in the same way. Aggregate
    ''' parameters stay until AggregateClauseReset is called.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' A subclass constructor runs after this one. QuerySource is assigned nowhere else in this
    ''' class, so the view name stays as set here unless a subclass or an outside caller assigns it
    ''' after construction.
    ''' </summary>
    Public Sub New()
        ' QuerySource names the view for LoadAll, the INSERT and DELETE text, and every
        ' registered where parameter. Changing it retargets all of them together.
        Me.QuerySource = "VwContab_CalculoRubrica"
    End Sub

    ''' <summary>
    ''' This only defers to the base class. The overload that takes an info object is the one
    ''' that validates and fills the row.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        ' A row added through this overload has no info copied into it. The caller fills it
        ' through the typed or s_ properties afterwards, and ValidaDados never sees those
        ' assignments, so TipoFolha and Tipo are not checked here.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' The where and aggregate parameters collected through the Where and Aggregate properties are
    ''' not passed to this call. Its only arguments are the fixed SELECT text, Nothing for
    ''' parameters and the text command type, so LoadAll ignores any filter built beforehand.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Reads every row and column of QuerySource with no filter and no parameters. The
        ' return value is whatever the base LoadFromSql reports.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As VwContab_CalculoRubricaColumnNames
        ' A Static local in an instance method is kept separately for each entity instance.
        ' Each entity creates the names object on its first call and returns that same object
        ' afterwards.
        Static objColumnNames As VwContab_CalculoRubricaColumnNames
        If objColumnNames Is Nothing Then
            ' The names object holds no state beyond its literals. Creating it lazily affects only
            ' when the allocation happens, not what the caller sees.
            objColumnNames = New VwContab_CalculoRubricaColumnNames()
        End If
        Return objColumnNames
    End Function

#Region "ColumnNames"
    ''' <summary>
    ''' This is the COM-visible copy of ColumnNames; COM callers cannot see the constants class
    ''' below. Each property must return exactly the same text as the matching constant.
    ''' </summary>
    <ComClass()> _
    Public Class VwContab_CalculoRubricaColumnNames

        ''' <summary>
        ''' Each getter returns its own literal rather than reading the matching ColumnNames
        ''' constant. Editing a name in one class therefore changes nothing in the other, and both
        ''' must be edited together.
        ''' </summary>
        Public ReadOnly Property Liquido() As String
            Get
                Return "Liquido"
            End Get
        End Property

        Public ReadOnly Property EmpresaLot() As String
            Get
                Return "EmpresaLot"
            End Get
        End Property

        Public ReadOnly Property EmpresaContab() As String
            Get
                Return "EmpresaContab"
            End Get
        End Property

        Public ReadOnly Property EmpresaPagamento() As String
            Get
                Return "EmpresaPagamento"
            End Get
        End Property

        Public ReadOnly Property EmpresaProc() As String
            Get
                Return "EmpresaProc"
            End Get
        End Property

        Public ReadOnly Property ObraLot() As String
            Get
                Return "ObraLot"
            End Get
        End Property

        Public ReadOnly Property ObraContab() As String
            Get
                Return "ObraContab"
            End Get
        End Property

        Public ReadOnly Property ObraPagamento() As String
            Get
                Return "ObraPagamento"
            End Get
        End Property

        Public ReadOnly Property ObraProc() As String
            Get
                Return "ObraProc"
            End Get
        End Property

        ''' <summary>
        ''' DataFolha is one of the six DateTime columns. Its name text is used the same way as the
        ''' numeric and text columns; the name object carries no type information.
        ''' </summary>
        Public ReadOnly Property DataFolha() As String
            Get
                Return "DataFolha"
            End Get
        End Property

        Public ReadOnly Property TipoFolha() As String
            Get
                Return "TipoFolha"
            End Get
        End Property

        Public ReadOnly Property Valor() As String
            Get
                Return "Valor"
            End Get
        End Property

        Public ReadOnly Property Valor_Pag() As String
            Get
                Return "Valor_Pag"
            End Get
        End Property

        Public ReadOnly Property CAP() As String
            Get
                Return "CAP"
            End Get
        End Property

        Public ReadOnly Property Tipo_PD() As String
            Get
                Return "Tipo_PD"
            End Get
        End Property

        Public ReadOnly Property Retencao_PD() As String
            Get
                Return "Retencao_PD"
            End Get
        End Property

        Public ReadOnly Property CodProvDesc() As String
            Get
                Return "CodProvDesc"
            End Get
        End Property

        Public ReadOnly Property NumProc() As String
            Get
                Return "NumProc"
            End Get
        End Property

        Public ReadOnly Property NumProcPDC() As String
            Get
                Return "NumProcPDC"
            End Get
        End Property

        Public ReadOnly Property Cod_pes() As String
            Get
                Return "Cod_pes"
            End Get
        End Property

        Public ReadOnly Property Nome_pes() As String
            Get
                Return "Nome_pes"
            End Get
        End Property

        Public ReadOnly Property Reintegrado() As String
            Get
                Return "Reintegrado"
            End Get
        End Property

        Public ReadOnly Property Tipo() As String
            Get
                Return "Tipo"
            End Get
        End Property

        Public ReadOnly Property Ord() As String
            Get
                Return "Ord"
            End Get
        End Property

        Public ReadOnly Property DescCap() As String
            Get
                Return "DescCap"
            End Get
        End Property

        Public ReadOnly Property DataPgto() As String
            Get
                Return "DataPgto"
            End Get
        End Property

        Public ReadOnly Property NumCapRH() As String
            Get
                Return "NumCapRH"
            End Get
        End Property

        Public ReadOnly Property NumResFer() As String
            Get
                Return "NumResFer"
            End Get
        End Property

        Public ReadOnly Property DataAnoAqFerias() As String
            Get
                Return "DataAnoAqFerias"
            End Get
        End Property

        Public ReadOnly Property DataRetorno() As String
            Get
                Return "DataRetorno"
            End Get
        End Property

        Public ReadOnly Property NumReintegracao() As String
            Get
                Return "NumReintegracao"
            End Get
        End Property

        Public ReadOnly Property DataRescisao() As String
            Get
                Return "DataRescisao"
            End Get
        End Property

        ''' <summary>
        ''' This name must match the constant and the @-prefixed parameter name character for
        ''' character, like the shorter ones, even though it is the longest in the list.
        ''' </summary>
        Public ReadOnly Property ContabilizaPagadora_CapEmp() As String
            Get
                Return "ContabilizaPagadora_CapEmp"
            End Get
        End Property

        Public ReadOnly Property Tipo_RatRes() As String
            Get
                Return "Tipo_RatRes"
            End Get
        End Property

        ''' <summary>
        ''' This is the last of the 35 names, in the same order as the constants and the
        ''' CreateParameters appends. The order has no effect here, but it makes the lists easy to
        ''' compare.
        ''' </summary>
        Public ReadOnly Property Complementar_Res() As String
            Get
                Return "Complementar_Res"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants are the keys for every typed, string and where property, and for AddNew
    ''' and GetInfoData. Each must equal the view's column name exactly. The class is hidden
    ''' from COM, which uses the class above instead.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Being Const, these values are copied into calling code when it is compiled. Changing one
        ''' therefore needs every assembly that uses it to be rebuilt before the new name takes
        ''' effect there.
        ''' </summary>
        Public Const Liquido As String = "Liquido"
        Public Const EmpresaLot As String = "EmpresaLot"
        Public Const EmpresaContab As String = "EmpresaContab"
        Public Const EmpresaPagamento As String = "EmpresaPagamento"
        Public Const EmpresaProc As String = "EmpresaProc"
        Public Const ObraLot As String = "ObraLot"
        Public Const ObraContab As String = "ObraContab"
        Public Const ObraPagamento As String = "ObraPagamento"
        Public Const ObraProc As String = "ObraProc"
        Public Const DataFolha As String = "DataFolha"
        Public Const TipoFolha As String = "TipoFolha"
        ''' <summary>
        ''' Valor and Valor_Pag differ only by their suffix. Every typed, s_, where and aggregate
        ''' member pairs with its column purely by this text, so the two constants must never be
        ''' swapped.
        ''' </summary>
        Public Const Valor As String = "Valor"
        Public Const Valor_Pag As String = "Valor_Pag"
        Public Const CAP As String = "CAP"
        Public Const Tipo_PD As String = "Tipo_PD"
        Public Const Retencao_PD As String = "Retencao_PD"
        Public Const CodProvDesc As String = "CodProvDesc"
        Public Const NumProc As String = "NumProc"
        Public Const NumProcPDC As String = "NumProcPDC"
        Public Const Cod_pes As String = "Cod_pes"
        Public Const Nome_pes As String = "Nome_pes"
        Public Const Reintegrado As String = "Reintegrado"
        Public Const Tipo As String = "Tipo"
        Public Const Ord As String = "Ord"
        Public Const DescCap As String = "DescCap"
        Public Const DataPgto As String = "DataPgto"
        Public Const NumCapRH As String = "NumCapRH"
        Public Const NumResFer As String = "NumResFer"
        Public Const DataAnoAqFerias As String = "DataAnoAqFerias"
        Public Const DataRetorno As String = "DataRetorno"
        Public Const NumReintegracao As String = "NumReintegracao"
        Public Const DataRescisao As String = "DataRescisao"
        ''' <summary>
        ''' The underscore and casing must match the view's column exactly, since this text is used
        ''' as the column key.
        ''' </summary>
        Public Const ContabilizaPagadora_CapEmp As String = "ContabilizaPagadora_CapEmp"
        Public Const Tipo_RatRes As String = "Tipo_RatRes"
        ''' <summary>
        ''' There are 35 constants in all, one for each parameter that CreateParameters appends.
        ''' </summary>
        Public Const Complementar_Res As String = "Complementar_Res"
    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' Holds one Field slot per column for this entity, with no logic of its own. The slot and
    ''' the column name are always passed to GetField together.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Each slot starts as Nothing and is handed to GetField together with the column name on
        ''' every access of the matching typed property. No statement in this class assigns a slot
        ''' directly.
        ''' </summary>
        Private _Liquido As UAUADODB.Field
        Private _EmpresaLot As UAUADODB.Field
        Private _EmpresaContab As UAUADODB.Field
        Private _EmpresaPagamento As UAUADODB.Field
        Private _EmpresaProc As UAUADODB.Field
        Private _ObraLot As UAUADODB.Field
        Private _ObraContab As UAUADODB.Field
        Private _ObraPagamento As UAUADODB.Field
        Private _ObraProc As UAUADODB.Field
        Private _DataFolha As UAUADODB.Field
        Private _TipoFolha As UAUADODB.Field
        Private _Valor As UAUADODB.Field
        Private _Valor_Pag As UAUADODB.Field
        Private _CAP As UAUADODB.Field
        Private _Tipo_PD As UAUADODB.Field
        Private _Retencao_PD As UAUADODB.Field
        Private _CodProvDesc As UAUADODB.Field
        Private _NumProc As UAUADODB.Field
        Private _NumProcPDC As UAUADODB.Field
        Private _Cod_pes As UAUADODB.Field
        Private _Nome_pes As UAUADODB.Field
        Private _Reintegrado As UAUADODB.Field
        Private _Tipo As UAUADODB.Field
        Private _Ord As UAUADODB.Field
        Private _DescCap As UAUADODB.Field
        Private _DataPgto As UAUADODB.Field
        Private _NumCapRH As UAUADODB.Field
        Private _NumResFer As UAUADODB.Field
        Private _DataAnoAqFerias As UAUADODB.Field
        Private _DataRetorno As UAUADODB.Field
        Private _NumReintegracao As UAUADODB.Field
        Private _DataRescisao As UAUADODB.Field
        Private _ContabilizaPagadora_CapEmp As UAUADODB.Field
        Private _Tipo_RatRes As UAUADODB.Field
        ''' <summary>
        ''' This is the last of the 35 slots. The slots follow the same column order as
        ''' CreateParameters.
        ''' </summary>
        Private _Complementar_Res As UAUADODB.Field

        ''' <summary>
        ''' The setter accepts any Field, Nothing included, without a check. This is the pattern for
        ''' every property of MyFields.
        ''' </summary>
        Public Property Liquido() As UAUADODB.Field
            Get
                Return _Liquido
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Liquido = Value
            End Set
        End Property

        Public Property EmpresaLot() As UAUADODB.Field
            Get
                Return _EmpresaLot
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _EmpresaLot = Value
            End Set
        End Property

        Public Property EmpresaContab() As UAUADODB.Field
            Get
                Return _EmpresaContab
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _EmpresaContab = Value
            End Set
        End Property

        Public Property EmpresaPagamento() As UAUADODB.Field
            Get
                Return _EmpresaPagamento
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _EmpresaPagamento = Value
            End Set
        End Property

        Public Property EmpresaProc() As UAUADODB.Field
            Get
                Return _EmpresaProc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _EmpresaProc = Value
            End Set
        End Property

        Public Property ObraLot() As UAUADODB.Field
            Get
                Return _ObraLot
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ObraLot = Value
            End Set
        End Property

        Public Property ObraContab() As UAUADODB.Field
            Get
                Return _ObraContab
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ObraContab = Value
            End Set
        End Property

        Public Property ObraPagamento() As UAUADODB.Field
            Get
                Return _ObraPagamento
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ObraPagamento = Value
            End Set
        End Property

        Public Property ObraProc() As UAUADODB.Field
            Get
                Return _ObraProc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ObraProc = Value
            End Set
        End Property

        Public Property DataFolha() As UAUADODB.Field
            Get
                Return _DataFolha
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataFolha = Value
            End Set
        End Property

        Public Property TipoFolha() As UAUADODB.Field
            Get
                Return _TipoFolha
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoFolha = Value
            End Set
        End Property

        Public Property Valor() As UAUADODB.Field
            Get
                Return _Valor
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Valor = Value
            End Set
        End Property

        Public Property Valor_Pag() As UAUADODB.Field
            Get
                Return _Valor_Pag
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Valor_Pag = Value
            End Set
        End Property

        Public Property CAP() As UAUADODB.Field
            Get
                Return _CAP
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CAP = Value
            End Set
        End Property

        Public Property Tipo_PD() As UAUADODB.Field
            Get
                Return _Tipo_PD
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Tipo_PD = Value
            End Set
        End Property

        Public Property Retencao_PD() As UAUADODB.Field
            Get
                Return _Retencao_PD
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Retencao_PD = Value
            End Set
        End Property

        Public Property CodProvDesc() As UAUADODB.Field
            Get
                Return _CodProvDesc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodProvDesc = Value
            End Set
        End Property

        Public Property NumProc() As UAUADODB.Field
            Get
                Return _NumProc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumProc = Value
            End Set
        End Property

        Public Property NumProcPDC() As UAUADODB.Field
            Get
                Return _NumProcPDC
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumProcPDC = Value
            End Set
        End Property

        Public Property Cod_pes() As UAUADODB.Field
            Get
                Return _Cod_pes
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Cod_pes = Value
            End Set
        End Property

        Public Property Nome_pes() As UAUADODB.Field
            Get
                Return _Nome_pes
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Nome_pes = Value
            End Set
        End Property

        Public Property Reintegrado() As UAUADODB.Field
            Get
                Return _Reintegrado
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Reintegrado = Value
            End Set
        End Property

        Public Property Tipo() As UAUADODB.Field
            Get
                Return _Tipo
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Tipo = Value
            End Set
        End Property

        Public Property Ord() As UAUADODB.Field
            Get
                Return _Ord
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Ord = Value
            End Set
        End Property

        Public Property DescCap() As UAUADODB.Field
            Get
                Return _DescCap
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DescCap = Value
            End Set
        End Property

        Public Property DataPgto() As UAUADODB.Field
            Get
                Return _DataPgto
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataPgto = Value
            End Set
        End Property

        Public Property NumCapRH() As UAUADODB.Field
            Get
                Return _NumCapRH
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCapRH = Value
            End Set
        End Property

        Public Property NumResFer() As UAUADODB.Field
            Get
                Return _NumResFer
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumResFer = Value
            End Set
        End Property

        Public Property DataAnoAqFerias() As UAUADODB.Field
            Get
                Return _DataAnoAqFerias
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAnoAqFerias = Value
            End Set
        End Property

        Public Property DataRetorno() As UAUADODB.Field
            Get
                Return _DataRetorno
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataRetorno = Value
            End Set
        End Property

        Public Property NumReintegracao() As UAUADODB.Field
            Get
                Return _NumReintegracao
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumReintegracao = Value
            End Set
        End Property

        Public Property DataRescisao() As UAUADODB.Field
            Get
                Return _DataRescisao
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataRescisao = Value
            End Set
        End Property

        Public Property ContabilizaPagadora_CapEmp() As UAUADODB.Field
            Get
                Return _ContabilizaPagadora_CapEmp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ContabilizaPagadora_CapEmp = Value
            End Set
        End Property

        Public Property Tipo_RatRes() As UAUADODB.Field
            Get
                Return _Tipo_RatRes
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Tipo_RatRes = Value
            End Set
        End Property

        ''' <summary>
        ''' MyFields is Private and created once per entity, so no two entities ever share a slot.
        ''' </summary>
        Public Property Complementar_Res() As UAUADODB.Field
            Get
                Return _Complementar_Res
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Complementar_Res = Value
            End Set
        End Property

    End Class
#End Region

#Region "Properties"

    ''' <summary>
    ''' The Integer type matches the Int parameter for this column. The getter and setter use
    ''' the same slot and name, so both reach the same field.
    ''' </summary>
    Public Overridable Property Liquido() As Integer
        Get
            ' No value is cached in this property. Each get or set makes a new GetField call with
            ' the slot and the column name, and the result depends on what GetField returns at
            ' that moment.
            Return MyBase.GetInteger(MyBase.GetField(fields.Liquido, ColumnNames.Liquido))
        End Get
        Set(ByVal Value As Integer)
            ' The setter always writes a number. To make the column null, call
            ' SetColumnNull(ColumnNames.Liquido) or assign String.Empty to s_Liquido.
            MyBase.SetInteger(MyBase.GetField(fields.Liquido, ColumnNames.Liquido), Value)
        End Set
    End Property

    ''' <summary>
    ''' The four company columns are Short, matching their SmallInt parameters. A value outside
    ''' -32768 to 32767 cannot be assigned.
    ''' </summary>
    Public Overridable Property EmpresaLot() As Short
        Get
            ' A null EmpresaLot cannot be told apart from a number through this getter.
            ' IsColumnNull(ColumnNames.EmpresaLot), or an empty s_EmpresaLot, shows the null case.
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaLot, ColumnNames.EmpresaLot))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaLot, ColumnNames.EmpresaLot), Value)
        End Set
    End Property

    ''' <summary>
    ''' EmpresaContab has the same SmallInt mapping as EmpresaLot. AddNew copies it only when the
    ''' info does not flag it null, and GetInfoData copies it only when it is not null here.
    ''' </summary>
    Public Overridable Property EmpresaContab() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaContab, ColumnNames.EmpresaContab))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaContab, ColumnNames.EmpresaContab), Value)
        End Set
    End Property

    ''' <summary>
    ''' EmpresaPagamento follows the same Short and null-flag rules as the other Empresa columns.
    ''' </summary>
    Public Overridable Property EmpresaPagamento() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaPagamento, ColumnNames.EmpresaPagamento))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaPagamento, ColumnNames.EmpresaPagamento), Value)
        End Set
    End Property

    ''' <summary>
    ''' EmpresaProc is the last of the four Short company columns. Like the others, it is copied
    ''' across only when it is not null.
    ''' </summary>
    Public Overridable Property EmpresaProc() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc, ColumnNames.EmpresaProc))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaProc, ColumnNames.EmpresaProc), Value)
        End Set
    End Property

    ''' <summary>
    ''' ObraLot is text that its VarChar parameter limits to 5 characters. No length check appears
    ''' in this property, so a longer text reaches SetString unchanged.
    ''' </summary>
    Public Overridable Property ObraLot() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraLot, ColumnNames.ObraLot))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraLot, ColumnNames.ObraLot), Value)
        End Set
    End Property

    ''' <summary>
    ''' ObraContab shares the 5-character VarChar limit of the other Obra columns.
    ''' </summary>
    Public Overridable Property ObraContab() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraContab, ColumnNames.ObraContab))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraContab, ColumnNames.ObraContab), Value)
        End Set
    End Property

    ''' <summary>
    ''' ObraPagamento is a 5-character text column that is copied only when it is not null.
    ''' </summary>
    Public Overridable Property ObraPagamento() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraPagamento, ColumnNames.ObraPagamento))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraPagamento, ColumnNames.ObraPagamento), Value)
        End Set
    End Property

    ''' <summary>
    ''' ObraProc is the last of the four Obra text columns.
    ''' </summary>
    Public Overridable Property ObraProc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraProc, ColumnNames.ObraProc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraProc, ColumnNames.ObraProc), Value)
        End Set
    End Property

    ''' <summary>
    ''' A DateTime cannot hold null. s_DataFolha returns an empty string for a null column, and
    ''' IsColumnNull tells the two cases apart.
    ''' </summary>
    Public Overridable Property DataFolha() As DateTime
        Get
            ' When the column is not null, the value comes back as a full DateTime, time of day
            ' included.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha, ColumnNames.DataFolha))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataFolha, ColumnNames.DataFolha), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValidaDados only tests the info object passed to AddNew, Insert or Alter. Assigning this
    ''' property directly, Nothing included, is not checked.
    ''' </summary>
    Public Overridable Property TipoFolha() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoFolha, ColumnNames.TipoFolha))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoFolha, ColumnNames.TipoFolha), Value)
        End Set
    End Property

    ''' <summary>
    ''' Valor and Valor_Pag are Double, matching their adDouble parameters. Amounts are
    ''' therefore binary floating point: 0.1 + 0.2 is not exactly 0.3.
    ''' </summary>
    Public Overridable Property Valor() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor, ColumnNames.Valor))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Valor, ColumnNames.Valor), Value)
        End Set
    End Property

    ''' <summary>
    ''' Valor_Pag uses the same adDouble parameter as Valor, so the same binary rounding applies to
    ''' it.
    ''' </summary>
    Public Overridable Property Valor_Pag() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_Pag, ColumnNames.Valor_Pag))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Valor_Pag, ColumnNames.Valor_Pag), Value)
        End Set
    End Property

    ''' <summary>
    ''' CAP text is limited to 30 characters by its parameter. No length check appears in this
    ''' property.
    ''' </summary>
    Public Overridable Property CAP() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CAP, ColumnNames.CAP))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CAP, ColumnNames.CAP), Value)
        End Set
    End Property

    ''' <summary>
    ''' Tipo_PD's parameter allows a single character, so a two-character text such as "AB" exceeds
    ''' the declared length.
    ''' </summary>
    Public Overridable Property Tipo_PD() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Tipo_PD, ColumnNames.Tipo_PD))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Tipo_PD, ColumnNames.Tipo_PD), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Bit column is exposed as Boolean. The same applies to ContabilizaPagadora_CapEmp.
    ''' </summary>
    Public Overridable Property Retencao_PD() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Retencao_PD, ColumnNames.Retencao_PD))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Retencao_PD, ColumnNames.Retencao_PD), Value)
        End Set
    End Property

    ''' <summary>
    ''' CodProvDesc is Short like the Empresa columns. Unlike them, AddNew copies it with no null
    ''' check.
    ''' </summary>
    Public Overridable Property CodProvDesc() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc, ColumnNames.CodProvDesc))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CodProvDesc, ColumnNames.CodProvDesc), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumProc and NumProcPDC are both Int. Each is copied by AddNew and GetInfoData only when it
    ''' is not null.
    ''' </summary>
    Public Overridable Property NumProc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc, ColumnNames.NumProc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc, ColumnNames.NumProc), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumProcPDC accepts any Integer, from -2147483648 to 2147483647.
    ''' </summary>
    Public Overridable Property NumProcPDC() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProcPDC, ColumnNames.NumProcPDC))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProcPDC, ColumnNames.NumProcPDC), Value)
        End Set
    End Property

    ''' <summary>
    ''' Cod_pes is copied by AddNew and GetInfoData without a null check, unlike Nome_pes beside it.
    ''' </summary>
    Public Overridable Property Cod_pes() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Cod_pes, ColumnNames.Cod_pes))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Cod_pes, ColumnNames.Cod_pes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nome_pes allows up to 150 characters, the longest text parameter of this entity.
    ''' </summary>
    Public Overridable Property Nome_pes() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Nome_pes, ColumnNames.Nome_pes))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Nome_pes, ColumnNames.Nome_pes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Reintegrado is a Byte, matching its TinyInt parameter, so only 0 to 255 can be assigned.
    ''' </summary>
    Public Overridable Property Reintegrado() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Reintegrado, ColumnNames.Reintegrado))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Reintegrado, ColumnNames.Reintegrado), Value)
        End Set
    End Property

    ''' <summary>
    ''' Tipo is limited to 51 characters and is the second column that ValidaDados requires in an
    ''' info object.
    ''' </summary>
    Public Overridable Property Tipo() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Tipo, ColumnNames.Tipo))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Tipo, ColumnNames.Tipo), Value)
        End Set
    End Property

    ''' <summary>
    ''' Ord is an Integer copied without a null check in both directions.
    ''' </summary>
    Public Overridable Property Ord() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Ord, ColumnNames.Ord))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Ord, ColumnNames.Ord), Value)
        End Set
    End Property

    ''' <summary>
    ''' DescCap text is limited to 50 characters by its parameter.
    ''' </summary>
    Public Overridable Property DescCap() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DescCap, ColumnNames.DescCap))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.DescCap, ColumnNames.DescCap), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataPgto, like every DateTime property here, cannot report null. Use IsColumnNull or
    ''' s_DataPgto to find that case.
    ''' </summary>
    Public Overridable Property DataPgto() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto, ColumnNames.DataPgto))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataPgto, ColumnNames.DataPgto), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumCapRH is an Integer copied without a null check by AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property NumCapRH() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH, ColumnNames.NumCapRH))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH, ColumnNames.NumCapRH), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumResFer follows the same rule as NumCapRH: it is copied without a null check.
    ''' </summary>
    Public Overridable Property NumResFer() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumResFer, ColumnNames.NumResFer))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumResFer, ColumnNames.NumResFer), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataAnoAqFerias is copied only when it is not null, like the other dates.
    ''' </summary>
    Public Overridable Property DataAnoAqFerias() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAnoAqFerias, ColumnNames.DataAnoAqFerias))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAnoAqFerias, ColumnNames.DataAnoAqFerias), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataRetorno follows the same DateTime and null rules as DataFolha.
    ''' </summary>
    Public Overridable Property DataRetorno() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataRetorno, ColumnNames.DataRetorno))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataRetorno, ColumnNames.DataRetorno), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumReintegracao is an Integer that is copied only when it is not null.
    ''' </summary>
    Public Overridable Property NumReintegracao() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumReintegracao, ColumnNames.NumReintegracao))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumReintegracao, ColumnNames.NumReintegracao), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataRescisao is the last of the six DateTime columns.
    ''' </summary>
    Public Overridable Property DataRescisao() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataRescisao, ColumnNames.DataRescisao))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataRescisao, ColumnNames.DataRescisao), Value)
        End Set
    End Property

    ''' <summary>
    ''' ContabilizaPagadora_CapEmp is copied without a null check, so a null in the row is read as
    ''' whatever GetBoolean returns for it.
    ''' </summary>
    Public Overridable Property ContabilizaPagadora_CapEmp() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Tipo_RatRes is an Int column that is copied only when it is not null.
    ''' </summary>
    Public Overridable Property Tipo_RatRes() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Complementar_Res is the last column in every list of this class.
    ''' </summary>
    Public Overridable Property Complementar_Res() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Complementar_Res, ColumnNames.Complementar_Res))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Complementar_Res, ColumnNames.Complementar_Res), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' The string properties read a null column as String.Empty and write String.Empty back as
    ''' null. Any other text is parsed by the base SetXAsString helper and stored through the
    ''' typed property.
    ''' </summary>
    Public Overridable Property s_Liquido() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Liquido) Then
                Return String.Empty
            Else
                ' The null test above runs first, so GetIntegerAsString is only ever called for a
                ' column that holds a value.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Liquido, ColumnNames.Liquido))
            End If
        End Get
        Set(ByVal Value As String)
            ' In VB, Nothing compares equal to String.Empty, so assigning Nothing also sets
            ' the column to null. A blank such as " " is not empty and is handed to the
            ' parser.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Liquido)
            Else
                ' The parsed result is assigned through the typed Liquido property, so the write
                ' takes the same GetField and SetInteger path as a direct Integer assignment.
                Liquido = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaLot() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EmpresaLot) Then
                Return String.Empty
            Else
                ' GetShortAsString produces the text, so its formatting, not this property,
                ' decides how the number is shown.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaLot, ColumnNames.EmpresaLot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.EmpresaLot)
            Else
                ' A text such as "40000" can never end up stored in EmpresaLot, since 40000 is
                ' above 32767, the largest Short.
                EmpresaLot = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaContab() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EmpresaContab) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaContab, ColumnNames.EmpresaContab))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.EmpresaContab)
            Else
                ' SetShortAsString does the parsing, so whether signs, spaces or separators are
                ' accepted is decided by that helper, not here.
                EmpresaContab = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaPagamento() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EmpresaPagamento) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaPagamento, ColumnNames.EmpresaPagamento))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.EmpresaPagamento)
            Else
                ' The parsed Short goes through the typed EmpresaPagamento setter, so range limits
                ' are the same as for a direct assignment.
                EmpresaPagamento = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaProc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EmpresaProc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc, ColumnNames.EmpresaProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.EmpresaProc)
            Else
                ' The rule is the same as for the other Empresa text properties: an empty text
                ' means null, anything else is parsed as a Short.
                EmpresaProc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraLot() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ObraLot) Then
                Return String.Empty
            Else
                ' Text columns still pass through GetStringAsString rather than returning the
                ' field value directly, so any formatting that helper applies is included.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraLot, ColumnNames.ObraLot))
            End If
        End Get
        Set(ByVal Value As String)
            ' For text columns this means an empty text cannot be stored. Setting s_ObraLot =
            ' "" writes null, and that null reads back as "".
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ObraLot)
            Else
                ' This property does not trim a text longer than the 5 characters declared for
                ' ObraLot.
                ObraLot = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraContab() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ObraContab) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraContab, ColumnNames.ObraContab))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ObraContab)
            Else
                ' As with ObraLot, assigning "" here stores null, not an empty text.
                ObraContab = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraPagamento() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ObraPagamento) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraPagamento, ColumnNames.ObraPagamento))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ObraPagamento)
            Else
                ' Assigning "" stores null, so an empty ObraPagamento text cannot be stored
                ' through this property.
                ObraPagamento = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraProc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ObraProc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc, ColumnNames.ObraProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ObraProc)
            Else
                ' The non-empty text is handed to SetStringAsString and then to the typed ObraProc
                ' setter.
                ObraProc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataFolha() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataFolha) Then
                Return String.Empty
            Else
                ' Reading s_DataFolha and writing the result back reproduces the value only if
                ' SetDateTimeAsString accepts the text that GetDateTimeAsString produced.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha, ColumnNames.DataFolha))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataFolha)
            Else
                ' The date text is converted by SetDateTimeAsString, so the accepted format is
                ' the base class's, not this property's.
                DataFolha = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoFolha() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoFolha) Then
                Return String.Empty
            Else
                ' A null TipoFolha reads as "" here, even though AddNew never copies a null into
                ' this column.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoFolha, ColumnNames.TipoFolha))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoFolha)
            Else
                ' Setting s_TipoFolha = "" nulls the column. ValidaDados would reject that state
                ' in an info object, but nothing prevents it here.
                TipoFolha = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Valor() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Valor) Then
                Return String.Empty
            Else
                ' GetDoubleAsString decides how many digits and which decimal separator appear.
                ' Nothing in this property fixes the format.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor, ColumnNames.Valor))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Valor)
            Else
                ' The amount text is converted by SetDoubleAsString before it is stored as a
                ' Double.
                Valor = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Valor_Pag() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Valor_Pag) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_Pag, ColumnNames.Valor_Pag))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Valor_Pag)
            Else
                ' Valor_Pag text is parsed the same way as Valor, through SetDoubleAsString.
                Valor_Pag = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CAP() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CAP) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP, ColumnNames.CAP))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CAP)
            Else
                ' A non-empty CAP text is stored through the typed CAP setter, which writes it
                ' without a length check.
                CAP = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_PD() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_PD) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_PD, ColumnNames.Tipo_PD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_PD)
            Else
                ' Tipo_PD text goes through SetStringAsString unchanged in length, so "AB" reaches
                ' a column declared one character wide.
                Tipo_PD = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Retencao_PD() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Retencao_PD) Then
                Return String.Empty
            Else
                ' The Boolean text is whatever GetBooleanAsString yields. Writing it back works
                ' only if SetBooleanAsString accepts that same text.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Retencao_PD, ColumnNames.Retencao_PD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Retencao_PD)
            Else
                ' Which texts mean true or false is decided entirely by SetBooleanAsString.
                Retencao_PD = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodProvDesc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodProvDesc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc, ColumnNames.CodProvDesc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodProvDesc)
            Else
                ' CodProvDesc text must parse to a Short, so "40000" cannot be stored here either.
                CodProvDesc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc, ColumnNames.NumProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumProc)
            Else
                ' NumProc text must parse to an Integer. A value such as "3000000000" exceeds
                ' 2147483647 and cannot be stored.
                NumProc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProcPDC() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProcPDC) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcPDC, ColumnNames.NumProcPDC))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumProcPDC)
            Else
                ' NumProcPDC parses through SetIntegerAsString exactly as NumProc does.
                NumProcPDC = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Cod_pes() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Cod_pes) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_pes, ColumnNames.Cod_pes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Cod_pes)
            Else
                ' Cod_pes can be set null through an empty text here, but AddNew and GetInfoData
                ' copy it without a null check.
                Cod_pes = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Nome_pes() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Nome_pes) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_pes, ColumnNames.Nome_pes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Nome_pes)
            Else
                ' Nome_pes text is passed on unchanged in length, up to or beyond the 150
                ' characters declared for its parameter.
                Nome_pes = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Reintegrado() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Reintegrado) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Reintegrado, ColumnNames.Reintegrado))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Reintegrado)
            Else
                ' Reintegrado text must parse to a Byte, so "300" and "-1" fall outside 0 to 255
                ' and cannot be stored.
                Reintegrado = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo, ColumnNames.Tipo))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo)
            Else
                ' Assigning "" nulls Tipo, a state that ValidaDados rejects in an info object but
                ' allows on the entity itself.
                Tipo = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Ord() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Ord) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Ord, ColumnNames.Ord))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Ord)
            Else
                ' Ord text is parsed as an Integer. An empty text makes the column null rather
                ' than 0.
                Ord = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescCap() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DescCap) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.DescCap, ColumnNames.DescCap))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DescCap)
            Else
                ' DescCap follows the text rules of the other VarChar columns: "" means null.
                DescCap = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataPgto() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataPgto) Then
                Return String.Empty
            Else
                ' DataPgto text uses the same base helpers as s_DataFolha, so both accept and
                ' produce the same format.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto, ColumnNames.DataPgto))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataPgto)
            Else
                ' The text is parsed by SetDateTimeAsString before the typed DataPgto setter
                ' stores it.
                DataPgto = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCapRH() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCapRH) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH, ColumnNames.NumCapRH))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCapRH)
            Else
                ' NumCapRH text is parsed as an Integer, and an empty text makes the column null.
                NumCapRH = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumResFer() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumResFer) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumResFer, ColumnNames.NumResFer))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumResFer)
            Else
                NumResFer = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAnoAqFerias() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAnoAqFerias) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAnoAqFerias, ColumnNames.DataAnoAqFerias))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAnoAqFerias)
            Else
                ' The same date helpers are used for every DateTime column, so this property
                ' formats and parses like s_DataFolha.
                DataAnoAqFerias = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataRetorno() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataRetorno) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRetorno, ColumnNames.DataRetorno))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataRetorno)
            Else
                ' DataRetorno text goes through SetDateTimeAsString and then the typed setter.
                DataRetorno = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumReintegracao() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumReintegracao) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumReintegracao, ColumnNames.NumReintegracao))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumReintegracao)
            Else
                ' NumReintegracao text is parsed as an Integer, and an empty text makes the column
                ' null.
                NumReintegracao = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataRescisao() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataRescisao) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRescisao, ColumnNames.DataRescisao))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataRescisao)
            Else
                ' DataRescisao text is parsed by the same base date helper as the other dates.
                DataRescisao = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContabilizaPagadora_CapEmp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ContabilizaPagadora_CapEmp) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ContabilizaPagadora_CapEmp)
            Else
                ' The text is converted by SetBooleanAsString before the typed setter writes the
                ' Bit column.
                ContabilizaPagadora_CapEmp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_RatRes() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_RatRes) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_RatRes)
            Else
                ' Tipo_RatRes text is parsed as an Integer, and an empty text makes the column
                ' null.
                Tipo_RatRes = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Complementar_Res() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Complementar_Res) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Complementar_Res, ColumnNames.Complementar_Res))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Complementar_Res)
            Else
                ' This is the last of the string properties. Each one follows the same
                ' empty-means-null rule.
                Complementar_Res = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds the filter for the next query. Each column property returns one cached
    ''' WhereParameter, which is registered with the entity's Query on first access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's class"

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every access here creates and registers
        ''' a new WhereParameter. Reading the same column twice adds two conditions.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffWhereParameter

            ''' <summary>
            ''' The clause is stored only so every property can reach _clause._entity. The tear-off
            ''' keeps no reference to the parameters it creates.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Liquido() As WhereParameter
                Get
                    ' Each condition starts with Operand.Equal and with the column's entry
                    ' from Parameters. The comparison value therefore has the type and size
                    ' declared there.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Liquido, Parameters.Liquido, WhereParameter.Operand.Equal)
                    ' The parameter joins the query as soon as this getter runs, even if the
                    ' caller never sets a value on it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaLot() As WhereParameter
                Get
                    ' Reading TearOff.EmpresaLot twice yields two different objects and registers
                    ' two conditions on EmpresaLot with the Query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaContab() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaPagamento() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraLot() As WhereParameter
                Get
                    ' The comparison value for ObraLot is typed from its VarChar parameter entry
                    ' of length 5.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraLot, Parameters.ObraLot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraContab() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraContab, Parameters.ObraContab, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraPagamento() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc, Parameters.ObraProc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFolha() As WhereParameter
                Get
                    ' DataFolha is filtered with the DateTime parameter entry, so the comparison
                    ' value is a full date and time.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha, Parameters.DataFolha, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoFolha() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoFolha, Parameters.TipoFolha, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor() As WhereParameter
                Get
                    ' Equal on Valor compares binary doubles exactly. A value produced by
                    ' arithmetic can differ from the stored one in its last bits and match no row.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor, Parameters.Valor, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_Pag() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAP() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP, Parameters.CAP, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_PD() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Retencao_PD() As WhereParameter
                Get
                    ' Retencao_PD is compared as a Bit through its Parameters entry.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodProvDesc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc, Parameters.NumProc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcPDC() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProcPDC, Parameters.NumProcPDC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cod_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_pes, Parameters.Cod_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Nome_pes() As WhereParameter
                Get
                    ' The default Operand.Equal means Nome_pes matches only the exact stored text.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_pes, Parameters.Nome_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Reintegrado() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Reintegrado, Parameters.Reintegrado, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo, Parameters.Tipo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ord() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ord, Parameters.Ord, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescCap() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescCap, Parameters.DescCap, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto() As WhereParameter
                Get
                    ' A DataPgto filter built with Equal compares the full value, time of day
                    ' included.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto, Parameters.DataPgto, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH, Parameters.NumCapRH, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumResFer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumResFer, Parameters.NumResFer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAnoAqFerias() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRetorno() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRetorno, Parameters.DataRetorno, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumReintegracao() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRescisao() As WhereParameter
                Get
                    ' DataRescisao gets its own new condition on each access, like every other
                    ' tear-off property.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRescisao, Parameters.DataRescisao, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Complementar_Res() As WhereParameter
                Get
                    ' Each property differs only in the column constant and the Parameters entry
                    ' it passes. A new column needs one more property of the same form.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

#Region "Private Members"

            ''' <summary>
            ''' _clause is set once in the constructor and never replaced, so a tear-off always
            ''' registers with the entity of the clause that created it.
            ''' </summary>
            Private _clause as WhereClause
#End Region
        End Class
#End Region

        ''' <summary>
        ''' Because of the cache, repeated use of Where.Liquido refers to one condition. A
        ''' second condition on the same column has to come from TearOff.
        ''' </summary>
        ReadOnly Property Liquido() As WhereParameter 
            Get
                ' The first read finds the cache empty, so the tear-off creates and registers the
                ' condition. Later reads return that object without registering again, so reading
                ' Where.Liquido three times leaves exactly one condition.
                If _Liquido_W Is Nothing Then
                    _Liquido_W = TearOff.Liquido
                End If
                Return _Liquido_W
            End Get
        End Property

        ReadOnly Property EmpresaLot() As WhereParameter 
            Get
                If _EmpresaLot_W Is Nothing Then
                    ' As with Liquido, only the first read of Where.EmpresaLot adds a condition to
                    ' the Query.
                    _EmpresaLot_W = TearOff.EmpresaLot
                End If
                Return _EmpresaLot_W
            End Get
        End Property

        ReadOnly Property EmpresaContab() As WhereParameter 
            Get
                If _EmpresaContab_W Is Nothing Then
                    _EmpresaContab_W = TearOff.EmpresaContab
                End If
                Return _EmpresaContab_W
            End Get
        End Property

        ReadOnly Property EmpresaPagamento() As WhereParameter 
            Get
                If _EmpresaPagamento_W Is Nothing Then
                    _EmpresaPagamento_W = TearOff.EmpresaPagamento
                End If
                Return _EmpresaPagamento_W
            End Get
        End Property

        ReadOnly Property EmpresaProc() As WhereParameter 
            Get
                If _EmpresaProc_W Is Nothing Then
                    _EmpresaProc_W = TearOff.EmpresaProc
                End If
                Return _EmpresaProc_W
            End Get
        End Property

        ReadOnly Property ObraLot() As WhereParameter 
            Get
                If _ObraLot_W Is Nothing Then
                    ' Setting a value on the cached ObraLot parameter changes the one condition
                    ' already in the Query. It does not add another.
                    _ObraLot_W = TearOff.ObraLot
                End If
                Return _ObraLot_W
            End Get
        End Property

        ReadOnly Property ObraContab() As WhereParameter 
            Get
                If _ObraContab_W Is Nothing Then
                    _ObraContab_W = TearOff.ObraContab
                End If
                Return _ObraContab_W
            End Get
        End Property

        ReadOnly Property ObraPagamento() As WhereParameter 
            Get
                If _ObraPagamento_W Is Nothing Then
                    _ObraPagamento_W = TearOff.ObraPagamento
                End If
                Return _ObraPagamento_W
            End Get
        End Property

        ReadOnly Property ObraProc() As WhereParameter 
            Get
                If _ObraProc_W Is Nothing Then
                    _ObraProc_W = TearOff.ObraProc
                End If
                Return _ObraProc_W
            End Get
        End Property

        ReadOnly Property DataFolha() As WhereParameter 
            Get
                If _DataFolha_W Is Nothing Then
                    _DataFolha_W = TearOff.DataFolha
                End If
                Return _DataFolha_W
            End Get
        End Property

        ReadOnly Property TipoFolha() As WhereParameter 
            Get
                If _TipoFolha_W Is Nothing Then
                    _TipoFolha_W = TearOff.TipoFolha
                End If
                Return _TipoFolha_W
            End Get
        End Property

        ReadOnly Property Valor() As WhereParameter 
            Get
                If _Valor_W Is Nothing Then
                    ' Where.Valor caches one exact-match condition on the Double column until
                    ' WhereClauseReset runs.
                    _Valor_W = TearOff.Valor
                End If
                Return _Valor_W
            End Get
        End Property

        ReadOnly Property Valor_Pag() As WhereParameter 
            Get
                If _Valor_Pag_W Is Nothing Then
                    _Valor_Pag_W = TearOff.Valor_Pag
                End If
                Return _Valor_Pag_W
            End Get
        End Property

        ReadOnly Property CAP() As WhereParameter 
            Get
                If _CAP_W Is Nothing Then
                    _CAP_W = TearOff.CAP
                End If
                Return _CAP_W
            End Get
        End Property

        ReadOnly Property Tipo_PD() As WhereParameter 
            Get
                If _Tipo_PD_W Is Nothing Then
                    ' The cached Tipo_PD condition persists across queries, so a value set for one
                    ' query still filters the next.
                    _Tipo_PD_W = TearOff.Tipo_PD
                End If
                Return _Tipo_PD_W
            End Get
        End Property

        ReadOnly Property Retencao_PD() As WhereParameter 
            Get
                If _Retencao_PD_W Is Nothing Then
                    _Retencao_PD_W = TearOff.Retencao_PD
                End If
                Return _Retencao_PD_W
            End Get
        End Property

        ReadOnly Property CodProvDesc() As WhereParameter 
            Get
                If _CodProvDesc_W Is Nothing Then
                    _CodProvDesc_W = TearOff.CodProvDesc
                End If
                Return _CodProvDesc_W
            End Get
        End Property

        ReadOnly Property NumProc() As WhereParameter 
            Get
                If _NumProc_W Is Nothing Then
                    _NumProc_W = TearOff.NumProc
                End If
                Return _NumProc_W
            End Get
        End Property

        ReadOnly Property NumProcPDC() As WhereParameter 
            Get
                If _NumProcPDC_W Is Nothing Then
                    _NumProcPDC_W = TearOff.NumProcPDC
                End If
                Return _NumProcPDC_W
            End Get
        End Property

        ReadOnly Property Cod_pes() As WhereParameter 
            Get
                If _Cod_pes_W Is Nothing Then
                    _Cod_pes_W = TearOff.Cod_pes
                End If
                Return _Cod_pes_W
            End Get
        End Property

        ReadOnly Property Nome_pes() As WhereParameter 
            Get
                If _Nome_pes_W Is Nothing Then
                    _Nome_pes_W = TearOff.Nome_pes
                End If
                Return _Nome_pes_W
            End Get
        End Property

        ReadOnly Property Reintegrado() As WhereParameter 
            Get
                If _Reintegrado_W Is Nothing Then
                    _Reintegrado_W = TearOff.Reintegrado
                End If
                Return _Reintegrado_W
            End Get
        End Property

        ReadOnly Property Tipo() As WhereParameter 
            Get
                If _Tipo_W Is Nothing Then
                    ' Where.Tipo returns the same parameter until the reset sets its cache field
                    ' back to Nothing.
                    _Tipo_W = TearOff.Tipo
                End If
                Return _Tipo_W
            End Get
        End Property

        ReadOnly Property Ord() As WhereParameter 
            Get
                If _Ord_W Is Nothing Then
                    _Ord_W = TearOff.Ord
                End If
                Return _Ord_W
            End Get
        End Property

        ReadOnly Property DescCap() As WhereParameter 
            Get
                If _DescCap_W Is Nothing Then
                    _DescCap_W = TearOff.DescCap
                End If
                Return _DescCap_W
            End Get
        End Property

        ReadOnly Property DataPgto() As WhereParameter 
            Get
                If _DataPgto_W Is Nothing Then
                    ' After WhereClauseReset, the next read of Where.DataPgto creates and
                    ' registers a fresh condition through TearOff.
                    _DataPgto_W = TearOff.DataPgto
                End If
                Return _DataPgto_W
            End Get
        End Property

        ReadOnly Property NumCapRH() As WhereParameter 
            Get
                If _NumCapRH_W Is Nothing Then
                    _NumCapRH_W = TearOff.NumCapRH
                End If
                Return _NumCapRH_W
            End Get
        End Property

        ReadOnly Property NumResFer() As WhereParameter 
            Get
                If _NumResFer_W Is Nothing Then
                    _NumResFer_W = TearOff.NumResFer
                End If
                Return _NumResFer_W
            End Get
        End Property

        ReadOnly Property DataAnoAqFerias() As WhereParameter 
            Get
                If _DataAnoAqFerias_W Is Nothing Then
                    _DataAnoAqFerias_W = TearOff.DataAnoAqFerias
                End If
                Return _DataAnoAqFerias_W
            End Get
        End Property

        ReadOnly Property DataRetorno() As WhereParameter 
            Get
                If _DataRetorno_W Is Nothing Then
                    _DataRetorno_W = TearOff.DataRetorno
                End If
                Return _DataRetorno_W
            End Get
        End Property

        ReadOnly Property NumReintegracao() As WhereParameter 
            Get
                If _NumReintegracao_W Is Nothing Then
                    _NumReintegracao_W = TearOff.NumReintegracao
                End If
                Return _NumReintegracao_W
            End Get
        End Property

        ReadOnly Property DataRescisao() As WhereParameter 
            Get
                If _DataRescisao_W Is Nothing Then
                    _DataRescisao_W = TearOff.DataRescisao
                End If
                Return _DataRescisao_W
            End Get
        End Property

        ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter 
            Get
                If _ContabilizaPagadora_CapEmp_W Is Nothing Then
                    _ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
                End If
                Return _ContabilizaPagadora_CapEmp_W
            End Get
        End Property

        ReadOnly Property Tipo_RatRes() As WhereParameter 
            Get
                If _Tipo_RatRes_W Is Nothing Then
                    _Tipo_RatRes_W = TearOff.Tipo_RatRes
                End If
                Return _Tipo_RatRes_W
            End Get
        End Property

        ReadOnly Property Complementar_Res() As WhereParameter 
            Get
                If _Complementar_Res_W Is Nothing Then
                    ' The cache pattern is the same for all 35 columns. Only the tear-off property
                    ' and the cache field change.
                    _Complementar_Res_W = TearOff.Complementar_Res
                End If
                Return _Complementar_Res_W
            End Get
        End Property


        ''' <summary>
        ''' The cached parameters and the Query's where list are cleared together. Clearing only
        ''' the cache would leave conditions in the query with no handle here. Clearing only the
        ''' query would leave cached parameters that are no longer part of it.
        ''' </summary>
        Public Sub WhereClauseReset()

        ' The 35 cached references are cleared first. Until the flush below runs, the Query still
        ' holds the old conditions.
        _Liquido_W = Nothing
        _EmpresaLot_W = Nothing
        _EmpresaContab_W = Nothing
        _EmpresaPagamento_W = Nothing
        _EmpresaProc_W = Nothing
        _ObraLot_W = Nothing
        _ObraContab_W = Nothing
        _ObraPagamento_W = Nothing
        _ObraProc_W = Nothing
        _DataFolha_W = Nothing
        _TipoFolha_W = Nothing
        _Valor_W = Nothing
        _Valor_Pag_W = Nothing
        _CAP_W = Nothing
        _Tipo_PD_W = Nothing
        _Retencao_PD_W = Nothing
        _CodProvDesc_W = Nothing
        _NumProc_W = Nothing
        _NumProcPDC_W = Nothing
        _Cod_pes_W = Nothing
        _Nome_pes_W = Nothing
        _Reintegrado_W = Nothing
        _Tipo_W = Nothing
        _Ord_W = Nothing
        _DescCap_W = Nothing
        _DataPgto_W = Nothing
        _NumCapRH_W = Nothing
        _NumResFer_W = Nothing
        _DataAnoAqFerias_W = Nothing
        _DataRetorno_W = Nothing
        _NumReintegracao_W = Nothing
        _DataRescisao_W = Nothing
        _ContabilizaPagadora_CapEmp_W = Nothing
        _Tipo_RatRes_W = Nothing
        _Complementar_Res_W = Nothing
            ' The flush follows the cache clearing, so the next property access creates and
            ' registers a fresh parameter.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' Each _W field caches the one condition handed out by the matching property. Nothing
        ''' means no cached condition exists for that column.
        ''' </summary>
        Private _Liquido_W As WhereParameter = Nothing
        Private _EmpresaLot_W As WhereParameter = Nothing
        Private _EmpresaContab_W As WhereParameter = Nothing
        Private _EmpresaPagamento_W As WhereParameter = Nothing
        Private _EmpresaProc_W As WhereParameter = Nothing
        Private _ObraLot_W As WhereParameter = Nothing
        Private _ObraContab_W As WhereParameter = Nothing
        Private _ObraPagamento_W As WhereParameter = Nothing
        Private _ObraProc_W As WhereParameter = Nothing
        Private _DataFolha_W As WhereParameter = Nothing
        Private _TipoFolha_W As WhereParameter = Nothing
        Private _Valor_W As WhereParameter = Nothing
        Private _Valor_Pag_W As WhereParameter = Nothing
        Private _CAP_W As WhereParameter = Nothing
        Private _Tipo_PD_W As WhereParameter = Nothing
        Private _Retencao_PD_W As WhereParameter = Nothing
        Private _CodProvDesc_W As WhereParameter = Nothing
        Private _NumProc_W As WhereParameter = Nothing
        Private _NumProcPDC_W As WhereParameter = Nothing
        Private _Cod_pes_W As WhereParameter = Nothing
        Private _Nome_pes_W As WhereParameter = Nothing
        Private _Reintegrado_W As WhereParameter = Nothing
        Private _Tipo_W As WhereParameter = Nothing
        Private _Ord_W As WhereParameter = Nothing
        Private _DescCap_W As WhereParameter = Nothing
        Private _DataPgto_W As WhereParameter = Nothing
        Private _NumCapRH_W As WhereParameter = Nothing
        Private _NumResFer_W As WhereParameter = Nothing
        Private _DataAnoAqFerias_W As WhereParameter = Nothing
        Private _DataRetorno_W As WhereParameter = Nothing
        Private _NumReintegracao_W As WhereParameter = Nothing
        Private _DataRescisao_W As WhereParameter = Nothing
        Private _ContabilizaPagadora_CapEmp_W As WhereParameter = Nothing
        Private _Tipo_RatRes_W As WhereParameter = Nothing
        Private _Complementar_Res_W As WhereParameter = Nothing
        ''' <summary>
        ''' _entity is assigned once by the constructor. The clause and its tear-off use only its
        ''' Query and QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' _tearOff is created lazily by the TearOff property and kept for the life of the clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Passing Nothing here is not checked. It fails only later, when a property first reaches
        ''' _entity.Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOff per clause, bound to this clause on creation, so its parameters are
        ''' registered with this clause's entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' This check makes every cached property and every direct TearOff call share one
                ' tear-off bound to this clause.
                If Me._tearOff Is Nothing Then
                    Me._tearOff = new TearOffWhereParameter(Me)
                End If
                
                Return Me._tearOff
            End Get
        End Property

    End Class

    ''' <summary>
    ''' One WhereClause per entity, bound to it on first use. Its conditions carry over from
    ''' query to query until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Where is the only place in this class that creates a WhereClause, and it passes Me,
            ' so the clause always registers with this entity's Query.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns: each column property caches one parameter,
    ''' registered on first access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
#If (not _CONDENSED_) Then
        ''' <summary>
        ''' This class is compiled only while _CONDENSED_ is not defined. The TearOff property
        ''' and every column property below refer to it, so the file builds only without that
        ''' symbol.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffAggregateParameter

            ''' <summary>
            ''' The constructor stores the owning clause, as the where tear-off does. This tear-off
            ''' keeps no parameters itself.
            ''' </summary>
            Public Sub New(ByVal clause as AggregateClause)

                Me._clause = clause

            End Sub
            

            Public ReadOnly Property Liquido() As AggregateParameter
                Get
                    ' Aggregate parameters carry no operand, and unlike where parameters they
                    ' are registered without the QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Liquido, Parameters.Liquido)
                    ' Each read adds one more aggregate parameter, so reading TearOff.Valor twice
                    ' registers Valor twice.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaLot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaContab() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaPagamento() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraLot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraLot, Parameters.ObraLot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraContab() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraContab, Parameters.ObraContab)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraPagamento() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc, Parameters.ObraProc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFolha() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha, Parameters.DataFolha)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoFolha() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoFolha, Parameters.TipoFolha)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor() As AggregateParameter
                Get
                    ' Valor is registered as an aggregate with its adDouble parameter entry.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor, Parameters.Valor)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAP() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP, Parameters.CAP)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_PD() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Retencao_PD() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodProvDesc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc, Parameters.NumProc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcPDC() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProcPDC, Parameters.NumProcPDC)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cod_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pes, Parameters.Cod_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Nome_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_pes, Parameters.Nome_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Reintegrado() As AggregateParameter
                Get
                    ' Reintegrado is registered with its TinyInt parameter entry, like the other
                    ' columns.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Reintegrado, Parameters.Reintegrado)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo, Parameters.Tipo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ord() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ord, Parameters.Ord)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescCap() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescCap, Parameters.DescCap)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto, Parameters.DataPgto)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH, Parameters.NumCapRH)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumResFer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumResFer, Parameters.NumResFer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAnoAqFerias() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRetorno() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRetorno, Parameters.DataRetorno)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumReintegracao() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRescisao() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRescisao, Parameters.DataRescisao)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_RatRes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Complementar_Res() As AggregateParameter
                Get
                    ' Every aggregate property has the same shape: build, register, return. Only
                    ' the column constant and the Parameters entry differ.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' _clause is set once in the constructor and used only to reach the entity's Query.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
#End If
#End Region	

        ReadOnly Property Liquido() As AggregateParameter 
            Get
                If _Liquido_W Is Nothing Then
                    ' The first read registers through the tear-off. Later reads return the cached
                    ' parameter without adding another.
                    _Liquido_W = TearOff.Liquido
                End If
                Return _Liquido_W
            End Get
        End Property

        ReadOnly Property EmpresaLot() As AggregateParameter 
            Get
                If _EmpresaLot_W Is Nothing Then
                    _EmpresaLot_W = TearOff.EmpresaLot
                End If
                Return _EmpresaLot_W
            End Get
        End Property

        ReadOnly Property EmpresaContab() As AggregateParameter 
            Get
                If _EmpresaContab_W Is Nothing Then
                    _EmpresaContab_W = TearOff.EmpresaContab
                End If
                Return _EmpresaContab_W
            End Get
        End Property

        ReadOnly Property EmpresaPagamento() As AggregateParameter 
            Get
                If _EmpresaPagamento_W Is Nothing Then
                    _EmpresaPagamento_W = TearOff.EmpresaPagamento
                End If
                Return _EmpresaPagamento_W
            End Get
        End Property

        ReadOnly Property EmpresaProc() As AggregateParameter 
            Get
                If _EmpresaProc_W Is Nothing Then
                    _EmpresaProc_W = TearOff.EmpresaProc
                End If
                Return _EmpresaProc_W
            End Get
        End Property

        ReadOnly Property ObraLot() As AggregateParameter 
            Get
                If _ObraLot_W Is Nothing Then
                    _ObraLot_W = TearOff.ObraLot
                End If
                Return _ObraLot_W
            End Get
        End Property

        ReadOnly Property ObraContab() As AggregateParameter 
            Get
                If _ObraContab_W Is Nothing Then
                    _ObraContab_W = TearOff.ObraContab
                End If
                Return _ObraContab_W
            End Get
        End Property

        ReadOnly Property ObraPagamento() As AggregateParameter 
            Get
                If _ObraPagamento_W Is Nothing Then
                    _ObraPagamento_W = TearOff.ObraPagamento
                End If
                Return _ObraPagamento_W
            End Get
        End Property

        ReadOnly Property ObraProc() As AggregateParameter 
            Get
                If _ObraProc_W Is Nothing Then
                    _ObraProc_W = TearOff.ObraProc
                End If
                Return _ObraProc_W
            End Get
        End Property

        ReadOnly Property DataFolha() As AggregateParameter 
            Get
                If _DataFolha_W Is Nothing Then
                    _DataFolha_W = TearOff.DataFolha
                End If
                Return _DataFolha_W
            End Get
        End Property

        ReadOnly Property TipoFolha() As AggregateParameter 
            Get
                If _TipoFolha_W Is Nothing Then
                    _TipoFolha_W = TearOff.TipoFolha
                End If
                Return _TipoFolha_W
            End Get
        End Property

        ReadOnly Property Valor() As AggregateParameter 
            Get
                If _Valor_W Is Nothing Then
                    ' Aggregate.Valor stays a single registered parameter until
                    ' AggregateClauseReset clears the cache.
                    _Valor_W = TearOff.Valor
                End If
                Return _Valor_W
            End Get
        End Property

        ReadOnly Property Valor_Pag() As AggregateParameter 
            Get
                If _Valor_Pag_W Is Nothing Then
                    _Valor_Pag_W = TearOff.Valor_Pag
                End If
                Return _Valor_Pag_W
            End Get
        End Property

        ReadOnly Property CAP() As AggregateParameter 
            Get
                If _CAP_W Is Nothing Then
                    _CAP_W = TearOff.CAP
                End If
                Return _CAP_W
            End Get
        End Property

        ReadOnly Property Tipo_PD() As AggregateParameter 
            Get
                If _Tipo_PD_W Is Nothing Then
                    _Tipo_PD_W = TearOff.Tipo_PD
                End If
                Return _Tipo_PD_W
            End Get
        End Property

        ReadOnly Property Retencao_PD() As AggregateParameter 
            Get
                If _Retencao_PD_W Is Nothing Then
                    _Retencao_PD_W = TearOff.Retencao_PD
                End If
                Return _Retencao_PD_W
            End Get
        End Property

        ReadOnly Property CodProvDesc() As AggregateParameter 
            Get
                If _CodProvDesc_W Is Nothing Then
                    _CodProvDesc_W = TearOff.CodProvDesc
                End If
                Return _CodProvDesc_W
            End Get
        End Property

        ReadOnly Property NumProc() As AggregateParameter 
            Get
                If _NumProc_W Is Nothing Then
                    _NumProc_W = TearOff.NumProc
                End If
                Return _NumProc_W
            End Get
        End Property

        ReadOnly Property NumProcPDC() As AggregateParameter 
            Get
                If _NumProcPDC_W Is Nothing Then
                    _NumProcPDC_W = TearOff.NumProcPDC
                End If
                Return _NumProcPDC_W
            End Get
        End Property

        ReadOnly Property Cod_pes() As AggregateParameter 
            Get
                If _Cod_pes_W Is Nothing Then
                    _Cod_pes_W = TearOff.Cod_pes
                End If
                Return _Cod_pes_W
            End Get
        End Property

        ReadOnly Property Nome_pes() As AggregateParameter 
            Get
                If _Nome_pes_W Is Nothing Then
                    _Nome_pes_W = TearOff.Nome_pes
                End If
                Return _Nome_pes_W
            End Get
        End Property

        ReadOnly Property Reintegrado() As AggregateParameter 
            Get
                If _Reintegrado_W Is Nothing Then
                    _Reintegrado_W = TearOff.Reintegrado
                End If
                Return _Reintegrado_W
            End Get
        End Property

        ReadOnly Property Tipo() As AggregateParameter 
            Get
                If _Tipo_W Is Nothing Then
                    _Tipo_W = TearOff.Tipo
                End If
                Return _Tipo_W
            End Get
        End Property

        ReadOnly Property Ord() As AggregateParameter 
            Get
                If _Ord_W Is Nothing Then
                    ' The same caching applies to Ord: one parameter per clause until the reset.
                    _Ord_W = TearOff.Ord
                End If
                Return _Ord_W
            End Get
        End Property

        ReadOnly Property DescCap() As AggregateParameter 
            Get
                If _DescCap_W Is Nothing Then
                    _DescCap_W = TearOff.DescCap
                End If
                Return _DescCap_W
            End Get
        End Property

        ReadOnly Property DataPgto() As AggregateParameter 
            Get
                If _DataPgto_W Is Nothing Then
                    _DataPgto_W = TearOff.DataPgto
                End If
                Return _DataPgto_W
            End Get
        End Property

        ReadOnly Property NumCapRH() As AggregateParameter 
            Get
                If _NumCapRH_W Is Nothing Then
                    _NumCapRH_W = TearOff.NumCapRH
                End If
                Return _NumCapRH_W
            End Get
        End Property

        ReadOnly Property NumResFer() As AggregateParameter 
            Get
                If _NumResFer_W Is Nothing Then
                    _NumResFer_W = TearOff.NumResFer
                End If
                Return _NumResFer_W
            End Get
        End Property

        ReadOnly Property DataAnoAqFerias() As AggregateParameter 
            Get
                If _DataAnoAqFerias_W Is Nothing Then
                    _DataAnoAqFerias_W = TearOff.DataAnoAqFerias
                End If
                Return _DataAnoAqFerias_W
            End Get
        End Property

        ReadOnly Property DataRetorno() As AggregateParameter 
            Get
                If _DataRetorno_W Is Nothing Then
                    _DataRetorno_W = TearOff.DataRetorno
                End If
                Return _DataRetorno_W
            End Get
        End Property

        ReadOnly Property NumReintegracao() As AggregateParameter 
            Get
                If _NumReintegracao_W Is Nothing Then
                    _NumReintegracao_W = TearOff.NumReintegracao
                End If
                Return _NumReintegracao_W
            End Get
        End Property

        ReadOnly Property DataRescisao() As AggregateParameter 
            Get
                If _DataRescisao_W Is Nothing Then
                    _DataRescisao_W = TearOff.DataRescisao
                End If
                Return _DataRescisao_W
            End Get
        End Property

        ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter 
            Get
                If _ContabilizaPagadora_CapEmp_W Is Nothing Then
                    _ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
                End If
                Return _ContabilizaPagadora_CapEmp_W
            End Get
        End Property

        ReadOnly Property Tipo_RatRes() As AggregateParameter 
            Get
                If _Tipo_RatRes_W Is Nothing Then
                    _Tipo_RatRes_W = TearOff.Tipo_RatRes
                End If
                Return _Tipo_RatRes_W
            End Get
        End Property

        ReadOnly Property Complementar_Res() As AggregateParameter 
            Get
                If _Complementar_Res_W Is Nothing Then
                    _Complementar_Res_W = TearOff.Complementar_Res
                End If
                Return _Complementar_Res_W
            End Get
        End Property


        ''' <summary>
        ''' Each field caches the aggregate parameter for its column. Nothing means none has been
        ''' registered through the cached property.
        ''' </summary>
        Private _Liquido_W As AggregateParameter = Nothing
        Private _EmpresaLot_W As AggregateParameter = Nothing
        Private _EmpresaContab_W As AggregateParameter = Nothing
        Private _EmpresaPagamento_W As AggregateParameter = Nothing
        Private _EmpresaProc_W As AggregateParameter = Nothing
        Private _ObraLot_W As AggregateParameter = Nothing
        Private _ObraContab_W As AggregateParameter = Nothing
        Private _ObraPagamento_W As AggregateParameter = Nothing
        Private _ObraProc_W As AggregateParameter = Nothing
        Private _DataFolha_W As AggregateParameter = Nothing
        Private _TipoFolha_W As AggregateParameter = Nothing
        Private _Valor_W As AggregateParameter = Nothing
        Private _Valor_Pag_W As AggregateParameter = Nothing
        Private _CAP_W As AggregateParameter = Nothing
        Private _Tipo_PD_W As AggregateParameter = Nothing
        Private _Retencao_PD_W As AggregateParameter = Nothing
        Private _CodProvDesc_W As AggregateParameter = Nothing
        Private _NumProc_W As AggregateParameter = Nothing
        Private _NumProcPDC_W As AggregateParameter = Nothing
        Private _Cod_pes_W As AggregateParameter = Nothing
        Private _Nome_pes_W As AggregateParameter = Nothing
        Private _Reintegrado_W As AggregateParameter = Nothing
        Private _Tipo_W As AggregateParameter = Nothing
        Private _Ord_W As AggregateParameter = Nothing
        Private _DescCap_W As AggregateParameter = Nothing
        Private _DataPgto_W As AggregateParameter = Nothing
        Private _NumCapRH_W As AggregateParameter = Nothing
        Private _NumResFer_W As AggregateParameter = Nothing
        Private _DataAnoAqFerias_W As AggregateParameter = Nothing
        Private _DataRetorno_W As AggregateParameter = Nothing
        Private _NumReintegracao_W As AggregateParameter = Nothing
        Private _DataRescisao_W As AggregateParameter = Nothing
        Private _ContabilizaPagadora_CapEmp_W As AggregateParameter = Nothing
        Private _Tipo_RatRes_W As AggregateParameter = Nothing
        Private _Complementar_Res_W As AggregateParameter = Nothing
        ''' <summary>
        ''' _entity is assigned only in the constructor, and the clause uses nothing from it except
        ''' Query.
        ''' </summary>
        Private _entity As BusinessEntity

        Private _tearOff As TearOffAggregateParameter


        ''' <summary>
        ''' The clause is bound to one entity here. An entity passed as Nothing fails only when a
        ''' property first reaches its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' The clause creates one tear-off on first use and reuses it, so all cached properties
        ''' register with the same entity.
        ''' </summary>
        ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If
                
                return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' As in WhereClauseReset, the cache is cleared and the Query's aggregate list is
        ''' flushed together. The next access therefore registers a new parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' The cache fields are cleared before the flush, so no cached parameter survives that
            ' is no longer in the Query's list.
            _Liquido_W = Nothing
        _EmpresaLot_W = Nothing
        _EmpresaContab_W = Nothing
        _EmpresaPagamento_W = Nothing
        _EmpresaProc_W = Nothing
        _ObraLot_W = Nothing
        _ObraContab_W = Nothing
        _ObraPagamento_W = Nothing
        _ObraProc_W = Nothing
        _DataFolha_W = Nothing
        _TipoFolha_W = Nothing
        _Valor_W = Nothing
        _Valor_Pag_W = Nothing
        _CAP_W = Nothing
        _Tipo_PD_W = Nothing
        _Retencao_PD_W = Nothing
        _CodProvDesc_W = Nothing
        _NumProc_W = Nothing
        _NumProcPDC_W = Nothing
        _Cod_pes_W = Nothing
        _Nome_pes_W = Nothing
        _Reintegrado_W = Nothing
        _Tipo_W = Nothing
        _Ord_W = Nothing
        _DescCap_W = Nothing
        _DataPgto_W = Nothing
        _NumCapRH_W = Nothing
        _NumResFer_W = Nothing
        _DataAnoAqFerias_W = Nothing
        _DataRetorno_W = Nothing
        _NumReintegracao_W = Nothing
        _DataRescisao_W = Nothing
        _ContabilizaPagadora_CapEmp_W = Nothing
        _Tipo_RatRes_W = Nothing
        _Complementar_Res_W = Nothing
            ' No QuerySource is needed here, since aggregate parameters are registered without it.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first use and bound to it.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Aggregate is the only place in this class that creates an AggregateClause. The
            ' clause lives as long as the entity.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region	

    ''' <summary>
    ''' Every property calls CriaADODBAParameter on each access. CreateParameters and both
    ''' clauses all build their parameters from this single list of names, types and sizes.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
    
        

        Public Shared ReadOnly Property Liquido() As UAUADODB.Parameter
            Get
                ' Size 0 is passed for fixed-size types; only the VarChar columns carry a
                ' length.
                Return UAUADODBUtil.CriaADODBAParameter("@Liquido", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' EmpresaLot and the other SmallInt entries match the Short typed properties. A type
        ''' change here has to be made there as well.
        ''' </summary>
        Public Shared ReadOnly Property EmpresaLot() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaLot", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaContab() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaContab", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaPagamento() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaPagamento", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaProc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraLot() As UAUADODB.Parameter
            Get
                ' The four Obra columns are all VarChar of length 5.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraLot", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ObraContab() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraContab", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ObraPagamento() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraPagamento", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ObraProc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property DataFolha() As UAUADODB.Parameter
            Get
                ' DataFolha is passed as SqlDbType.DateTime, matching the DateTime typed property.
                Return UAUADODBUtil.CriaADODBAParameter("@DataFolha", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoFolha() As UAUADODB.Parameter
            Get
                ' TipoFolha text is declared with a length of 20.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoFolha", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Valor() As UAUADODB.Parameter
            Get
                ' Valor and Valor_Pag are the only parameters typed with DataTypeEnum instead
                ' of SqlDbType. They also pass two numbers where the others pass a single
                ' size.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor", UAUADODB.DataTypeEnum.adDouble, 38, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_Pag() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_Pag", UAUADODB.DataTypeEnum.adDouble, 38, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CAP() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CAP", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_PD() As UAUADODB.Parameter
            Get
                ' Tipo_PD is declared with a length of one character.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_PD", System.Data.SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property Retencao_PD() As UAUADODB.Parameter
            Get
                ' Retencao_PD is passed as a Bit and exposed as Boolean.
                Return UAUADODBUtil.CriaADODBAParameter("@Retencao_PD", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodProvDesc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProcPDC() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProcPDC", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cod_pes() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_pes", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Nome_pes() As UAUADODB.Parameter
            Get
                ' The text lengths here are: Nome_pes 150, Tipo 51, DescCap 50, CAP 30,
                ' TipoFolha 20. They must stay in line with the view's columns, since these
                ' parameters feed the INSERT and UPDATE.
                Return UAUADODBUtil.CriaADODBAParameter("@Nome_pes", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property Reintegrado() As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte typed property Reintegrado.
                Return UAUADODBUtil.CriaADODBAParameter("@Reintegrado", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo", System.Data.SqlDbType.VarChar, 51)
            End Get
        End Property

        Public Shared ReadOnly Property Ord() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ord", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DescCap() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescCap", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property DataPgto() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataPgto", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCapRH() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumResFer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumResFer", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAnoAqFerias() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAqFerias", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataRetorno() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataRetorno", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumReintegracao() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumReintegracao", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataRescisao() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataRescisao", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContabilizaPagadora_CapEmp() As UAUADODB.Parameter
            Get
                ' ContabilizaPagadora_CapEmp is the second Bit entry and is also exposed as
                ' Boolean.
                Return UAUADODBUtil.CriaADODBAParameter("@ContabilizaPagadora_CapEmp", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_RatRes() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_RatRes", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Complementar_Res() As UAUADODB.Parameter
            Get
                ' This is the last of the 35 entries. Parameters has no list of them, so
                ' CreateParameters names each entry explicitly.
                Return UAUADODBUtil.CriaADODBAParameter("@Complementar_Res", System.Data.SqlDbType.Int, 0)
            End Get
        End Property


    End Class

#Region "SQL Builder Private Methods"
    ''' <summary>
    ''' The text is built fresh on each call from the parameters that CreateParameters appends, so
    ''' it always lists every column and one placeholder per column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' A new command is created here, so no earlier insert command's parameters or text carry
        ' over.
        Dim cmd As Command = New CommandClass()
        Dim columns As New StringBuilder()
        Dim values As New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters has to run before the loop, because the loop reads the column names
        ' back out of cmd.Parameters.
        CreateParameters(cmd)

        ' The loop follows the collection's order, which is the order of the Append calls in
        ' CreateParameters.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            columns.Append("[")
            ' Each column name is the parameter name with every "@" removed, so "@Valor_Pag"
            ' gives [Valor_Pag]. Every entry in Parameters must therefore be named "@" plus
            ' the exact column name of the view, or the INSERT names a column that does not
            ' exist.
            columns.Append(param.Name.Replace("@", ""))
            ' Each entry ends with a comma, the last one included. The final comma is dropped when
            ' the text is assembled.
            columns.Append("],")
            ' There is one positional placeholder per column, so values bind by position, not by
            ' name.
            values.Append("?,")
        Next

        ' The column list and the placeholder list are built in one loop over cmd.Parameters.
        ' So the Nth "?" binds to the Nth parameter, which also names the Nth column.
        ' ToString(0, Length - 1) drops the trailing comma. For example,
        ' "[Liquido],[EmpresaLot]," becomes "[Liquido],[EmpresaLot]" and "?,?," becomes "?,?".
        ' With zero parameters Length - 1 would be -1. CreateParameters always appends 35, so
        ' that case does not arise here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
        ' With all 35 parameters the text reads INSERT INTO [VwContab_CalculoRubrica]
        ' ([Liquido],...,[Complementar_Res]) VALUES with 35 placeholders, using whatever
        ' QuerySource holds at call time.
        Return cmd
    End Function

    ''' <summary>
    ''' A new command is built on every call, as in the insert and delete builders. None of these
    ''' commands is kept on the entity.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters must precede GetSQLUpdate, which reads cmd.Parameters to produce the
        ' text.
        CreateParameters(cmd)
        ' The UPDATE text is produced by the base class from the same 35 parameters that the
        ' INSERT uses. No column or key list is built in this class.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        ' The command returned has the text command type and the full set of 35 parameters.
        Return cmd
    End Function

    ''' <summary>
    ''' Unlike the insert and update builders, this one never calls CreateParameters, so
    ''' cmd.Parameters holds only what the two helper calls below may add.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The text begins with whatever CriaDeclaracaoParametros returns for cmd. At this
        ' point nothing has been appended to cmd.Parameters. The DELETE statement is
        ' concatenated directly after that text, so that text has to end where a new statement
        ' can begin.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The row selection comes entirely from the base class's primary-key condition. This
        ' class supplies only the target name, bracketed as in the INSERT.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        ' The returned text is the declaration text followed by the DELETE statement, in that
        ' order.
        Return cmd
    End Function

    ''' <summary>
    ''' The append order here sets the order of columns and placeholders in the INSERT text. It
    ''' is also the order of the collection handed to GetSQLUpdate. A new column has to be added
    ''' here, in Parameters, in both column-name classes and in the typed properties, or the
    ''' generated statements and the row copy fall out of step.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        ' Liquido is appended first, so it is the first column and the first placeholder in the
        ' INSERT.
        cmd.Parameters.Append(Parameters.Liquido)
        cmd.Parameters.Append(Parameters.EmpresaLot)
        cmd.Parameters.Append(Parameters.EmpresaContab)
        cmd.Parameters.Append(Parameters.EmpresaPagamento)
        cmd.Parameters.Append(Parameters.EmpresaProc)
        cmd.Parameters.Append(Parameters.ObraLot)
        cmd.Parameters.Append(Parameters.ObraContab)
        cmd.Parameters.Append(Parameters.ObraPagamento)
        cmd.Parameters.Append(Parameters.ObraProc)
        cmd.Parameters.Append(Parameters.DataFolha)
        cmd.Parameters.Append(Parameters.TipoFolha)
        ' Valor is appended twelfth, so its value binds to the twelfth placeholder.
        cmd.Parameters.Append(Parameters.Valor)
        cmd.Parameters.Append(Parameters.Valor_Pag)
        cmd.Parameters.Append(Parameters.CAP)
        cmd.Parameters.Append(Parameters.Tipo_PD)
        cmd.Parameters.Append(Parameters.Retencao_PD)
        cmd.Parameters.Append(Parameters.CodProvDesc)
        cmd.Parameters.Append(Parameters.NumProc)
        cmd.Parameters.Append(Parameters.NumProcPDC)
        cmd.Parameters.Append(Parameters.Cod_pes)
        cmd.Parameters.Append(Parameters.Nome_pes)
        cmd.Parameters.Append(Parameters.Reintegrado)
        cmd.Parameters.Append(Parameters.Tipo)
        cmd.Parameters.Append(Parameters.Ord)
        cmd.Parameters.Append(Parameters.DescCap)
        cmd.Parameters.Append(Parameters.DataPgto)
        cmd.Parameters.Append(Parameters.NumCapRH)
        cmd.Parameters.Append(Parameters.NumResFer)
        cmd.Parameters.Append(Parameters.DataAnoAqFerias)
        cmd.Parameters.Append(Parameters.DataRetorno)
        cmd.Parameters.Append(Parameters.NumReintegracao)
        cmd.Parameters.Append(Parameters.DataRescisao)
        cmd.Parameters.Append(Parameters.ContabilizaPagadora_CapEmp)
        cmd.Parameters.Append(Parameters.Tipo_RatRes)
        ' Complementar_Res is appended last, so its placeholder is the 35th.
        cmd.Parameters.Append(Parameters.Complementar_Res)
    End Sub

    ''' <summary>
    ''' Moves the cursor to a row by zero-based position. It never raises for an out-of-range
    ''' index; the three branches below clamp it instead.
    ''' </summary>
    Public Sub Item(Index As Integer)

        ' i is the loop counter for both loops. Its value after the method ends is not used.
        Dim i As Integer

        ' An index at or beyond RowCount makes RowCount - 1 moves from the first row. That
        ' leaves the cursor on the last row and raises no error. For example, with 5 rows,
        ' Item(9) rewinds and calls MoveNext 4 times.
        If Index >= MyBase.RowCount Then
            Rewind()
            ' The loop runs RowCount - 1 times. With one row it runs no times; with zero rows and
            ' Index 0 this branch is taken too, and only Rewind is called.
            For i = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and every negative index land on the first row.
            Rewind()
        Else
            ' The index is zero-based: with 5 rows, Item(2) rewinds and makes 2 moves, ending
            ' on the third row. Each call restarts from the first row, so the cost grows with
            ' Index and not with the distance from the current row.
            Rewind()
            ' Index - 1 as the upper bound gives exactly Index moves. For example, Index 3 runs i
            ' = 0, 1 and 2.
            For i = 0 To Index - 1
                MoveNext()
            Next
        End If

    End Sub

#End Region

#Region "Validate_Values"
    ''' <summary>
    ''' A single entry point for validation, shared by AddNew, Insert and Alter. A new rule
    ''' added in ValidaDadosNotNull, or beside it here, reaches all three.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVwContab_CalculoRubricaInfo As VwContab_CalculoRubricaInfo)

        ' Every exception raised inside ValidaDadosNotNull reaches the caller of ValidaDados
        ' unchanged.
        Try
            ' If the info argument itself is Nothing, reading its TipoFolha raises a
            ' NullReferenceException before any message is built, and that exception propagates.
            ValidaDadosNotNull(objVwContab_CalculoRubricaInfo)

        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace. The
            ' Try/Catch adds no handling of its own, and the same holds for every other Catch
            ' block in this class.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Only these two checks exist. A column not tested here is never rejected by any of AddNew,
    ''' Insert or Alter.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVwContab_CalculoRubricaInfo As VwContab_CalculoRubricaInfo)

        ' Mensagem collects the names of missing fields and stays unchanged when both checks pass.
        Dim Mensagem as String = ""

        Try
            
            ' Only TipoFolha and Tipo are tested for Nothing. Both are columns that AddNew
            ' copies without a null check. Other columns may be null or unset and still pass.
            If objVwContab_CalculoRubricaInfo.TipoFolha Is Nothing Then
                ' Names are appended in the order the checks run, so TipoFolha always comes before
                ' Tipo in the message.
                Mensagem = Mensagem & "TipoFolha,"
            End If
            
            If objVwContab_CalculoRubricaInfo.Tipo Is Nothing Then
                ' Tipo is tested even when TipoFolha already failed, so both missing fields are
                ' reported in one exception.
                Mensagem = Mensagem & "Tipo,"
            End If
            

            ' Every missing field is listed, each followed by a comma, before a single
            ' exception is raised. With both missing the text is "TipoFolha,Tipo,", so a
            ' caller sees all problems at once.
            If Mensagem <> "" Then
                ' The first argument is always an empty string; the list of field names goes
                ' in the second.
                Throw New ExceptionValoresInvalidos("", Mensagem)
            End If

        Catch ex As Exception
            ' The rethrow keeps ExceptionValoresInvalidos as the exception type the caller sees.
            Throw
        End Try

    End Sub

#End Region

#Region "AddNew"
    ''' <summary>
    ''' The row filled is either a loaded row with the info's key or a newly added one. A second
    ''' call with the same key overwrites the first row rather than duplicating it.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVwContab_CalculoRubricaInfo As VwContab_CalculoRubricaInfo)


        Try

            ' Validation runs before any row is added or looked up. An info object missing
            ' TipoFolha or Tipo leaves the recordset, its rows and its cursor untouched.
            ValidaDados(objVwContab_CalculoRubricaInfo)
            ' An empty recordset always receives a new row without a key lookup.
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
             	' FindByPrimaryKey moves the current row to the match. When one exists, the
             	' assignments below overwrite that row instead of adding a second row with the
             	' same key.
             	Me.FindByPrimaryKey(objVwContab_CalculoRubricaInfo)
             	' EOF after the lookup means no loaded row has this key, so a new row is added
             	' and filled instead.
             	If Me.DefaultView.EOF() Then
                	' If an assignment below raises part-way through, a row added here keeps only
                	' the columns set so far. The Catch does not remove it.
                	MyBase.AddNew()
             	End If
            End If
            
            ' Eleven columns are assigned without an IsColumnNull check: Liquido, TipoFolha,
            ' Retencao_PD, CodProvDesc, Cod_pes, Reintegrado, Tipo, Ord, NumCapRH, NumResFer
            ' and ContabilizaPagadora_CapEmp. Whatever the info property returns for them is
            ' written as a value. Every other column carries a null across as a null.
            Liquido = objVwContab_CalculoRubricaInfo.Liquido
            ' Null state is taken from the info object's own column flag, not from the value.
            ' A zero, an empty text or a default date in the info is therefore written as a
            ' real value; only a flagged column becomes null.
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.EmpresaLot) Then
                ' The column name comes from the info's ColumnNames member, so it must spell the
                ' column exactly as this entity's constant does.
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.EmpresaLot)
            Else
                ' With Option Strict Off, if the info property is wider than Short, a value
                ' outside -32768 to 32767 raises an OverflowException during the implicit
                ' conversion.
                EmpresaLot = objVwContab_CalculoRubricaInfo.EmpresaLot
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.EmpresaContab) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.EmpresaContab)
            Else
                EmpresaContab = objVwContab_CalculoRubricaInfo.EmpresaContab
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.EmpresaPagamento) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.EmpresaPagamento)
            Else
                EmpresaPagamento = objVwContab_CalculoRubricaInfo.EmpresaPagamento
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.EmpresaProc) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.EmpresaProc)
            Else
                EmpresaProc = objVwContab_CalculoRubricaInfo.EmpresaProc
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.ObraLot) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.ObraLot)
            Else
                ObraLot = objVwContab_CalculoRubricaInfo.ObraLot
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.ObraContab) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.ObraContab)
            Else
                ObraContab = objVwContab_CalculoRubricaInfo.ObraContab
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.ObraPagamento) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.ObraPagamento)
            Else
                ObraPagamento = objVwContab_CalculoRubricaInfo.ObraPagamento
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.ObraProc) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.ObraProc)
            Else
                ObraProc = objVwContab_CalculoRubricaInfo.ObraProc
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.DataFolha) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.DataFolha)
            Else
                ' A default DateTime in the info is written as a real date unless the info flags
                ' the column null.
                DataFolha = objVwContab_CalculoRubricaInfo.DataFolha
            End If
            
            ' TipoFolha was checked against Nothing in ValidaDadosNotNull, so this assignment
            ' never receives Nothing.
            TipoFolha = objVwContab_CalculoRubricaInfo.TipoFolha
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.Valor) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.Valor)
            Else
                ' Valor is copied as a Double value exactly as the info holds it. No rounding is
                ' applied here.
                Valor = objVwContab_CalculoRubricaInfo.Valor
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.Valor_Pag) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.Valor_Pag)
            Else
                Valor_Pag = objVwContab_CalculoRubricaInfo.Valor_Pag
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.CAP) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.CAP)
            Else
                CAP = objVwContab_CalculoRubricaInfo.CAP
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.Tipo_PD) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.Tipo_PD)
            Else
                Tipo_PD = objVwContab_CalculoRubricaInfo.Tipo_PD
            End If
            
            ' Retencao_PD always receives a Boolean from the info, so this column can never be set
            ' null through AddNew.
            Retencao_PD = objVwContab_CalculoRubricaInfo.Retencao_PD
            
            ' CodProvDesc is copied as a Short without a null check, unlike the four Empresa
            ' columns above.
            CodProvDesc = objVwContab_CalculoRubricaInfo.CodProvDesc
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.NumProc) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.NumProc)
            Else
                NumProc = objVwContab_CalculoRubricaInfo.NumProc
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.NumProcPDC) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.NumProcPDC)
            Else
                NumProcPDC = objVwContab_CalculoRubricaInfo.NumProcPDC
            End If
            
            ' Cod_pes always receives the info's Integer value, 0 included.
            Cod_pes = objVwContab_CalculoRubricaInfo.Cod_pes
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.Nome_pes) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.Nome_pes)
            Else
                Nome_pes = objVwContab_CalculoRubricaInfo.Nome_pes
            End If
            
            ' Reintegrado receives the info's value without a null check. A value outside 0 to 255
            ' cannot fit the Byte property.
            Reintegrado = objVwContab_CalculoRubricaInfo.Reintegrado
            
            ' Tipo was checked against Nothing in ValidaDadosNotNull, so this assignment never
            ' receives Nothing.
            Tipo = objVwContab_CalculoRubricaInfo.Tipo
            
            ' Ord is written unconditionally, so a row updated through AddNew never keeps a
            ' previous null in this column.
            Ord = objVwContab_CalculoRubricaInfo.Ord
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.DescCap) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.DescCap)
            Else
                DescCap = objVwContab_CalculoRubricaInfo.DescCap
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.DataPgto) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.DataPgto)
            Else
                DataPgto = objVwContab_CalculoRubricaInfo.DataPgto
            End If
            
            ' NumCapRH is copied without a null check, like NumResFer below.
            NumCapRH = objVwContab_CalculoRubricaInfo.NumCapRH
            
            ' NumResFer always receives a value from the info, so any earlier null in this column
            ' is overwritten.
            NumResFer = objVwContab_CalculoRubricaInfo.NumResFer
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.DataAnoAqFerias) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.DataAnoAqFerias)
            Else
                DataAnoAqFerias = objVwContab_CalculoRubricaInfo.DataAnoAqFerias
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.DataRetorno) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.DataRetorno)
            Else
                DataRetorno = objVwContab_CalculoRubricaInfo.DataRetorno
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.NumReintegracao) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.NumReintegracao)
            Else
                NumReintegracao = objVwContab_CalculoRubricaInfo.NumReintegracao
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.DataRescisao) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.DataRescisao)
            Else
                DataRescisao = objVwContab_CalculoRubricaInfo.DataRescisao
            End If
            
            ' ContabilizaPagadora_CapEmp always receives the info's Boolean, so this column is
            ' never left null by AddNew.
            ContabilizaPagadora_CapEmp = objVwContab_CalculoRubricaInfo.ContabilizaPagadora_CapEmp
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.Tipo_RatRes) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.Tipo_RatRes)
            Else
                Tipo_RatRes = objVwContab_CalculoRubricaInfo.Tipo_RatRes
            End If
            If objVwContab_CalculoRubricaInfo.IsColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.Complementar_Res) Then
                Me.SetColumnNull(objVwContab_CalculoRubricaInfo.ColumnNames.Complementar_Res)
            Else
                ' The order of these assignments has no effect on the generated SQL, which follows
                ' the order in CreateParameters.
                Complementar_Res = objVwContab_CalculoRubricaInfo.Complementar_Res
            End If
            
        Catch ex As Exception
            ' Validation failures and errors from the copy both reach the caller unchanged.
            Throw
        End Try

    End Sub

#End Region

#Region "Insert"
    ''' <summary>
    ''' ValidaDados runs first, so a missing TipoFolha or Tipo raises before the base Insert is
    ''' called.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objVwContab_CalculoRubricaInfo As VwContab_CalculoRubricaInfo)
        ' Insert neither adds nor changes loaded rows itself. It only validates and defers to the
        ' base class.
        Try

            ValidaDados(objVwContab_CalculoRubricaInfo)
            ' The base Insert receives the same info object that ValidaDados accepted. This class
            ' adds nothing to it.
            MyBase.Insert(objVwContab_CalculoRubricaInfo)


        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Update"

    ''' <summary>
    ''' As with Insert, the base Alter is reached only after ValidaDados has accepted the info
    ''' object.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objVwContab_CalculoRubricaInfo As VwContab_CalculoRubricaInfo)
        ' The validation here is the same as in Insert, so an info object rejected by one is
        ' rejected by the other.
        Try
            ValidaDados(objVwContab_CalculoRubricaInfo)
            ' Only the info is passed to the base Alter. The current row of this entity is not
            ' read here.
            MyBase.Alter(objVwContab_CalculoRubricaInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Delete"

    ''' <summary>
    ''' A snapshot of the current row (GetInfoData) is passed to the overload below.
    ''' </summary>
    Public Overloads Sub Delete()

    ' GetInfoData runs before the Try. Since the Catch only rethrows, an exception raised there
    ' reaches the caller in the same way. With EOF or BOF true the snapshot has no fields
    ' assigned, and it is still passed on.
    Dim objVwContab_CalculoRubricaInfo As VwContab_CalculoRubricaInfo = GetInfoData()
        Try

            ' This call resolves to the overload that takes an info object, so both Delete forms
            ' share one path.
            Delete(objVwContab_CalculoRubricaInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The key used both by the base Delete and by the local lookup comes from this single info
    ''' object.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objVwContab_CalculoRubricaInfo As VwContab_CalculoRubricaInfo)

        ' Delete does not call ValidaDados, so an info object without TipoFolha or Tipo is
        ' still passed to the base Delete.
        Try

            ' The base Delete runs first; the locally loaded rows are touched only after it
            ' returns without raising.
            MyBase.Delete(objVwContab_CalculoRubricaInfo)
         	' With no rows loaded there is nothing to remove locally, so the saved position
         	' and filter are never changed.
         	If Me.RowCount = 0 Then Exit Sub
            ' Position and filter are saved before FindByPrimaryKey moves the cursor, so that
            ' RestaurarPosicaoFiltro can put the caller's view back afterwards.
            ArmazenarPosicaoEFiltro()
            
            ' objChaveInfo is assigned from the argument and used only as the key source for the
            ' lookup below.
            Dim objChaveInfo As VwContab_CalculoRubricaInfo = objVwContab_CalculoRubricaInfo
            ' FindByPrimaryKey moves the cursor, which is why position and filter were saved
            ' first.
            Me.FindByPrimaryKey(objChaveInfo)
            ' EOF after the lookup means the deleted key has no loaded row, so no local row is
            ' removed.
            If Not Me.DefaultView.EOF Then
            
                ' Only the current row is removed, and AcceptChanges is limited to that same
                ' row. Other pending changes in the recordset are left as they were.
                Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                ' The current row is still the matched row here, because nothing has moved the
                ' cursor since the lookup.
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            
            End If

' The restore is not in a Finally block. It runs only when every step since
' ArmazenarPosicaoEFiltro has completed.
RestaurarPosicaoFiltro()


        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Acerta Property"
    ''' <summary>
    ''' Builds a new info object from the current row. For a column that IsColumnNull reports
    ''' as null, the matching info field is left unassigned.
    ''' </summary>
    Public Function GetInfoData() As VwContab_CalculoRubricaInfo

    ' A fresh object is created on every call, so assignments made to the returned info do not
    ' reach this entity.
    Dim myVwContab_CalculoRubricaInfo As New VwContab_CalculoRubricaInfo


        ' The block is skipped when EOF or BOF is true, which in ADO means there is no
        ' current row. In that case the returned info has no field assigned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' The same eleven columns that AddNew copies without a null check are read here
            ' without one. A null in any of them is not carried over as a null.
            myVwContab_CalculoRubricaInfo.Liquido = Liquido
            ' A null column leaves the info property unassigned; only non-null values are
            ' copied across.
            If Not Me.IsColumnNull(ColumnNames.EmpresaLot) Then
                ' EmpresaLot is copied only when the row holds a value, so a null row column
                ' leaves the info property unassigned.
                myVwContab_CalculoRubricaInfo.EmpresaLot = EmpresaLot
            End If
            If Not Me.IsColumnNull(ColumnNames.EmpresaContab) Then
                myVwContab_CalculoRubricaInfo.EmpresaContab = EmpresaContab
            End If
            If Not Me.IsColumnNull(ColumnNames.EmpresaPagamento) Then
                myVwContab_CalculoRubricaInfo.EmpresaPagamento = EmpresaPagamento
            End If
            If Not Me.IsColumnNull(ColumnNames.EmpresaProc) Then
                myVwContab_CalculoRubricaInfo.EmpresaProc = EmpresaProc
            End If
            If Not Me.IsColumnNull(ColumnNames.ObraLot) Then
                myVwContab_CalculoRubricaInfo.ObraLot = ObraLot
            End If
            If Not Me.IsColumnNull(ColumnNames.ObraContab) Then
                myVwContab_CalculoRubricaInfo.ObraContab = ObraContab
            End If
            If Not Me.IsColumnNull(ColumnNames.ObraPagamento) Then
                myVwContab_CalculoRubricaInfo.ObraPagamento = ObraPagamento
            End If
            If Not Me.IsColumnNull(ColumnNames.ObraProc) Then
                myVwContab_CalculoRubricaInfo.ObraProc = ObraProc
            End If
            If Not Me.IsColumnNull(ColumnNames.DataFolha) Then
                myVwContab_CalculoRubricaInfo.DataFolha = DataFolha
            End If
            
            ' TipoFolha is copied even when null, so a null column arrives in the info as whatever
            ' the typed getter returns.
            myVwContab_CalculoRubricaInfo.TipoFolha = TipoFolha
            If Not Me.IsColumnNull(ColumnNames.Valor) Then
                myVwContab_CalculoRubricaInfo.Valor = Valor
            End If
            If Not Me.IsColumnNull(ColumnNames.Valor_Pag) Then
                myVwContab_CalculoRubricaInfo.Valor_Pag = Valor_Pag
            End If
            If Not Me.IsColumnNull(ColumnNames.CAP) Then
                myVwContab_CalculoRubricaInfo.CAP = CAP
            End If
            If Not Me.IsColumnNull(ColumnNames.Tipo_PD) Then
                myVwContab_CalculoRubricaInfo.Tipo_PD = Tipo_PD
            End If
            
            ' Retencao_PD always receives the Boolean the getter returns, so a null Bit column
            ' cannot be told apart in the info.
            myVwContab_CalculoRubricaInfo.Retencao_PD = Retencao_PD
            
            myVwContab_CalculoRubricaInfo.CodProvDesc = CodProvDesc
            If Not Me.IsColumnNull(ColumnNames.NumProc) Then
                myVwContab_CalculoRubricaInfo.NumProc = NumProc
            End If
            If Not Me.IsColumnNull(ColumnNames.NumProcPDC) Then
                myVwContab_CalculoRubricaInfo.NumProcPDC = NumProcPDC
            End If
            
            myVwContab_CalculoRubricaInfo.Cod_pes = Cod_pes
            If Not Me.IsColumnNull(ColumnNames.Nome_pes) Then
                myVwContab_CalculoRubricaInfo.Nome_pes = Nome_pes
            End If
            
            myVwContab_CalculoRubricaInfo.Reintegrado = Reintegrado
            
            ' Tipo is read without a null check. If the row holds null, the info receives whatever
            ' the getter returns, and that info would then be judged by ValidaDados on its next
            ' use.
            myVwContab_CalculoRubricaInfo.Tipo = Tipo
            
            myVwContab_CalculoRubricaInfo.Ord = Ord
            If Not Me.IsColumnNull(ColumnNames.DescCap) Then
                myVwContab_CalculoRubricaInfo.DescCap = DescCap
            End If
            If Not Me.IsColumnNull(ColumnNames.DataPgto) Then
                myVwContab_CalculoRubricaInfo.DataPgto = DataPgto
            End If
            
            myVwContab_CalculoRubricaInfo.NumCapRH = NumCapRH
            
            myVwContab_CalculoRubricaInfo.NumResFer = NumResFer
            If Not Me.IsColumnNull(ColumnNames.DataAnoAqFerias) Then
                myVwContab_CalculoRubricaInfo.DataAnoAqFerias = DataAnoAqFerias
            End If
            If Not Me.IsColumnNull(ColumnNames.DataRetorno) Then
                myVwContab_CalculoRubricaInfo.DataRetorno = DataRetorno
            End If
            If Not Me.IsColumnNull(ColumnNames.NumReintegracao) Then
                myVwContab_CalculoRubricaInfo.NumReintegracao = NumReintegracao
            End If
            If Not Me.IsColumnNull(ColumnNames.DataRescisao) Then
                myVwContab_CalculoRubricaInfo.DataRescisao = DataRescisao
            End If
            
            myVwContab_CalculoRubricaInfo.ContabilizaPagadora_CapEmp = ContabilizaPagadora_CapEmp
            If Not Me.IsColumnNull(ColumnNames.Tipo_RatRes) Then
                myVwContab_CalculoRubricaInfo.Tipo_RatRes = Tipo_RatRes
            End If
            If Not Me.IsColumnNull(ColumnNames.Complementar_Res) Then
                myVwContab_CalculoRubricaInfo.Complementar_Res = Complementar_Res
            End If
            
        End If
        ' The object is returned even when no row is current. Callers cannot tell that case from a
        ' row whose conditional columns were all null.
        Return myVwContab_CalculoRubricaInfo

    End Function

#End Region

End Class
