' Holds one record of the columns named by
' _VwContab_FeriasRubrica.VwContab_FeriasRubricaColumnNames as a plain data object that COM
' clients can also use. Each column pairs a private backing field with an Overridable property
' that only reads or writes that field, and no property computes or validates anything. Data
' enters in one of two ways: the full constructor sets every column in one call, or New() is
' followed by individual setters. When a field is declared with ?, its getter reads .Value, so
' that column must be written before it is read. Column metadata lives in a separate names object,
' created on the first ColumnNames call and then kept.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has COM generate a dual interface from the public members, including those inherited
''' from Info. Adding, removing, renaming or reordering public properties changes that interface, so
''' early-bound COM clients compiled against the old layout must be rebuilt.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VwContab_FeriasRubricaInfo
    Inherits Info

#Region "ColumnList"
    ''' <summary>
    ''' Shadows hides any same-named member inherited from Info, so this field is this class's own
    ''' cache. It stays Nothing until ColumnNames first runs, and then holds one names object for
    ''' the life of this record.
    ''' </summary>
    Private Shadows mColumnNames As _VwContab_FeriasRubrica.VwContab_FeriasRubricaColumnNames
    ''' <summary>
    ''' Lista de Tabelas, Colunas, Apelidos, Formatação etc.
    ''' </summary>

    Public Shadows Function ColumnNames() As _VwContab_FeriasRubrica.VwContab_FeriasRubricaColumnNames
        ' The names object is built on first use and reused afterwards, so two calls on the same
        ' record return the same object. ColumnNames is declared Shadows, not Overrides, so code
        ' that holds this record through a variable typed as Info resolves to Info's member
        ' instead and never reaches this cache.
        If mColumnNames Is Nothing Then
            mColumnNames = New _VwContab_FeriasRubrica.VwContab_FeriasRubricaColumnNames()
        End If
        Return mColumnNames
    End Function
#End Region

    ''' <summary>
    ''' Backing fields follow the constructor's parameter order. A field declared with ? starts as
    ''' Nothing, and its getter throws InvalidOperationException until the setter runs. A plain
    ''' value field starts at its type's default (0, False or Date.MinValue) and a String field at
    ''' Nothing, and those getters return that default without error.
    ''' </summary>
    Private _Liquido As Integer

    ''' <summary>
    ''' Unlike EmpresaContab, EmpresaPagamento and EmpresaProc, this field is not nullable, so
    ''' EmpresaLot reads 0 when never set instead of throwing.
    ''' </summary>
    Private _EmpresaLot As Short

    Private _EmpresaContab As Short?

    Private _EmpresaPagamento As Short?

    Private _EmpresaProc As Short?

    Private _ObraLot As String

    Private _ObraContab As String

    Private _ObraPagamento As String

    Private _ObraProc As String

    Private _DataFolha As Date?

    Private _TipoFolha As String

    Private _Valor As Double?

    Private _Valor_Pag As Double?

    Private _CAP As String

    Private _Tipo_PD As String

    Private _Retencao_PD As Boolean

    Private _CodProvDesc As Short

    Private _NumProc As Integer?

    Private _NumProcPDC As Integer?

    Private _Cod_pes As Integer

    Private _Nome_pes As String

    Private _Reintegrado As Integer

    Private _GeraProcessoEhEstavaVazio As Integer

    Private _Tipo As String

    Private _Ord As Integer

    Private _DescCap As String

    Private _DataPgto As Date?

    Private _NumCapRH As Integer

    Private _NumResFer As Short

    ''' <summary>
    ''' This is the only date field here without ?, so DataAnoAqFerias reads Date.MinValue when
    ''' unset, while DataFolha, DataPgto, DataRetorno and DataRescisao throw.
    ''' </summary>
    Private _DataAnoAqFerias As Date

    Private _DataRetorno As Date?

    Private _NumReintegracao As Integer?

    Private _DataRescisao As Date?

    Private _ContabilizaPagadora_CapEmp As Boolean

    Private _Tipo_RatRes As Integer?

    Private _Complementar_Res As Integer?

    ''' <summary>
    ''' Leaves every field at its default. Reading a column backed by a ? field, such as Valor,
    ''' NumProc or DataFolha, throws until that column has been assigned, so a caller using this
    ''' overload must set those columns first.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every argument is non-nullable and each is assigned through its property, so once this
    ''' constructor returns, every ? field holds a value and no getter throws. There is no way to
    ''' mark a column empty here: NumProc 0 is stored as 0, not Nothing. Because the properties are
    ''' Overridable, a derived class's setter overrides run during this constructor, before the
    ''' derived constructor's own body. The Short arguments for EmpresaContab, EmpresaPagamento and
    ''' EmpresaProc widen to Short? on assignment.
    ''' </summary>
    Public Sub New(ByVal Liquido As Integer, ByVal EmpresaLot As Short, ByVal EmpresaContab As Short, _
                   ByVal EmpresaPagamento As Short, ByVal EmpresaProc As Short, ByVal ObraLot As String, _
                   ByVal ObraContab As String, ByVal ObraPagamento As String, ByVal ObraProc As String, _
                   ByVal DataFolha As Date, ByVal TipoFolha As String, ByVal Valor As Double, _
                   ByVal Valor_Pag As Double, ByVal CAP As String, ByVal Tipo_PD As String, ByVal Retencao_PD As Boolean, _
                   ByVal CodProvDesc As Short, ByVal NumProc As Integer, ByVal NumProcPDC As Integer, _
                   ByVal Cod_pes As Integer, ByVal Nome_pes As String, ByVal Reintegrado As Integer, _
                   ByVal GeraProcessoEhEstavaVazio As Integer, ByVal Tipo As String, ByVal Ord As Integer, _
                   ByVal DescCap As String, ByVal DataPgto As Date, ByVal NumCapRH As Integer, _
                   ByVal NumResFer As Short, ByVal DataAnoAqFerias As Date, ByVal DataRetorno As Date, _
                   ByVal NumReintegracao As Integer, ByVal DataRescisao As Date, _
                   ByVal ContabilizaPagadora_CapEmp As Boolean, ByVal Tipo_RatRes As Integer, _
                   ByVal Complementar_Res As Integer)

        ' No setter reads any other field, so the order of these assignments does not affect the
        ' result; it only mirrors the parameter list.
        Me.Liquido = Liquido

        Me.EmpresaLot = EmpresaLot

        Me.EmpresaContab = EmpresaContab

        Me.EmpresaPagamento = EmpresaPagamento

        Me.EmpresaProc = EmpresaProc

        Me.ObraLot = ObraLot

        Me.ObraContab = ObraContab

        Me.ObraPagamento = ObraPagamento

        Me.ObraProc = ObraProc

        Me.DataFolha = DataFolha

        Me.TipoFolha = TipoFolha

        Me.Valor = Valor

        Me.Valor_Pag = Valor_Pag

        Me.CAP = CAP

        Me.Tipo_PD = Tipo_PD

        Me.Retencao_PD = Retencao_PD

        Me.CodProvDesc = CodProvDesc

        Me.NumProc = NumProc

        Me.NumProcPDC = NumProcPDC

        Me.Cod_pes = Cod_pes

        Me.Nome_pes = Nome_pes

        Me.Reintegrado = Reintegrado

        Me.GeraProcessoEhEstavaVazio = GeraProcessoEhEstavaVazio

        Me.Tipo = Tipo

        Me.Ord = Ord

        Me.DescCap = DescCap

        Me.DataPgto = DataPgto

        Me.NumCapRH = NumCapRH

        Me.NumResFer = NumResFer

        Me.DataAnoAqFerias = DataAnoAqFerias

        Me.DataRetorno = DataRetorno

        Me.NumReintegracao = NumReintegracao

        Me.DataRescisao = DataRescisao

        Me.ContabilizaPagadora_CapEmp = ContabilizaPagadora_CapEmp

        Me.Tipo_RatRes = Tipo_RatRes

        Me.Complementar_Res = Complementar_Res
    End Sub

    Public Overridable Property Liquido() As Integer
        Get
            Return _Liquido
        End Get
        Set(ByVal value As Integer)
            _Liquido = value
        End Set
    End Property

    Public Overridable Property EmpresaLot() As Short
        Get
            Return _EmpresaLot
        End Get
        Set(ByVal value As Short)
            _EmpresaLot = value
        End Set
    End Property

    Public Overridable Property EmpresaContab() As Short
        Get
            ' Reads .Value of a Short?. After New() with no EmpresaContab assignment this throws
            ' InvalidOperationException. After EmpresaContab = 0 it returns 0, because the setter
            ' stores 0 as a value, not as Nothing. EmpresaPagamento and EmpresaProc follow the
            ' same rule.
            Return _EmpresaContab.Value
        End Get
        Set(ByVal value As Short)
            _EmpresaContab = value
        End Set
    End Property

    Public Overridable Property EmpresaPagamento() As Short
        Get
            Return _EmpresaPagamento.Value
        End Get
        Set(ByVal value As Short)
            _EmpresaPagamento = value
        End Set
    End Property

    Public Overridable Property EmpresaProc() As Short
        Get
            Return _EmpresaProc.Value
        End Get
        Set(ByVal value As Short)
            _EmpresaProc = value
        End Set
    End Property

    Public Overridable Property ObraLot() As String
        Get
            Return _ObraLot
        End Get
        Set(ByVal value As String)
            _ObraLot = value
        End Set
    End Property

    Public Overridable Property ObraContab() As String
        Get
            Return _ObraContab
        End Get
        Set(ByVal value As String)
            _ObraContab = value
        End Set
    End Property

    Public Overridable Property ObraPagamento() As String
        Get
            Return _ObraPagamento
        End Get
        Set(ByVal value As String)
            _ObraPagamento = value
        End Set
    End Property

    Public Overridable Property ObraProc() As String
        Get
            Return _ObraProc
        End Get
        Set(ByVal value As String)
            _ObraProc = value
        End Set
    End Property

    Public Overridable Property DataFolha() As Date
        Get
            ' DataFolha is backed by Date?, so this getter throws when unset, whereas
            ' DataAnoAqFerias returns Date.MinValue. Moving a field from one form to the other
            ' changes what an unset read produces for every caller.
            Return _DataFolha.Value
        End Get
        Set(ByVal value As Date)
            _DataFolha = value
        End Set
    End Property

    Public Overridable Property TipoFolha() As String
        Get
            Return _TipoFolha
        End Get
        Set(ByVal value As String)
            _TipoFolha = value
        End Set
    End Property

    Public Overridable Property Valor() As Double
        Get
            ' Reads a Double? through .Value. An instance given Valor = 12.5 returns 12.5, but one
            ' never assigned throws rather than returning 0. Valor_Pag behaves the same way.
            Return _Valor.Value
        End Get
        Set(ByVal value As Double)
            _Valor = value
        End Set
    End Property

    Public Overridable Property Valor_Pag() As Double
        Get
            Return _Valor_Pag.Value
        End Get
        Set(ByVal value As Double)
            _Valor_Pag = value
        End Set
    End Property

    Public Overridable Property CAP() As String
        Get
            Return Me._CAP
        End Get
        Set(ByVal value As String)
            Me._CAP = value
        End Set
    End Property

    Public Overridable Property Tipo_PD() As String
        Get
            Return _Tipo_PD
        End Get
        Set(ByVal value As String)
            _Tipo_PD = value
        End Set
    End Property

    Public Overridable Property Retencao_PD() As Boolean
        Get
            Return _Retencao_PD
        End Get
        Set(ByVal value As Boolean)
            _Retencao_PD = value
        End Set
    End Property

    Public Overridable Property CodProvDesc() As Short
        Get
            Return _CodProvDesc
        End Get
        Set(ByVal value As Short)
            _CodProvDesc = value
        End Set
    End Property

    Public Overridable Property NumProc() As Integer
        Get
            ' NumProc and NumProcPDC are both Integer? behind Integer properties, so each must be
            ' set before it is read, independently of the other.
            Return _NumProc.Value
        End Get
        Set(ByVal value As Integer)
            _NumProc = value
        End Set
    End Property

    Public Overridable Property NumProcPDC() As Integer
        Get
            Return _NumProcPDC.Value
        End Get
        Set(ByVal value As Integer)
            _NumProcPDC = value
        End Set
    End Property

    Public Overridable Property Cod_pes() As Integer
        Get
            Return _Cod_pes
        End Get
        Set(ByVal value As Integer)
            _Cod_pes = value
        End Set
    End Property

    Public Overridable Property Nome_pes() As String
        Get
            Return _Nome_pes
        End Get
        Set(ByVal value As String)
            _Nome_pes = value
        End Set
    End Property

    Public Overridable Property Reintegrado() As Integer
        Get
            Return _Reintegrado
        End Get
        Set(ByVal value As Integer)
            _Reintegrado = value
        End Set
    End Property

    Public Overridable Property GeraProcessoEhEstavaVazio() As Integer
        Get
            Return _GeraProcessoEhEstavaVazio
        End Get
        Set(ByVal value As Integer)
            _GeraProcessoEhEstavaVazio = value
        End Set
    End Property

    Public Overridable Property Tipo() As String
        Get
            Return _Tipo
        End Get
        Set(ByVal value As String)
            _Tipo = value
        End Set
    End Property

    Public Overridable Property Ord() As Integer
        Get
            Return _Ord
        End Get
        Set(ByVal value As Integer)
            _Ord = value
        End Set
    End Property

    Public Overridable Property DescCap() As String
        Get
            Return _DescCap
        End Get
        Set(ByVal value As String)
            _DescCap = value
        End Set
    End Property

    Public Overridable Property DataPgto() As Date
        Get
            Return _DataPgto.Value
        End Get
        Set(ByVal value As Date)
            _DataPgto = value
        End Set
    End Property

    Public Overridable Property NumCapRH() As Integer
        Get
            Return _NumCapRH
        End Get
        Set(ByVal value As Integer)
            _NumCapRH = value
        End Set
    End Property

    Public Overridable Property NumResFer() As Short
        Get
            Return _NumResFer
        End Get
        Set(ByVal value As Short)
            _NumResFer = value
        End Set
    End Property

    Public Overridable Property DataAnoAqFerias() As Date
        Get
            Return _DataAnoAqFerias
        End Get
        Set(ByVal value As Date)
            _DataAnoAqFerias = value
        End Set
    End Property

    Public Overridable Property DataRetorno() As Date
        Get
            Return _DataRetorno.Value
        End Get
        Set(ByVal value As Date)
            _DataRetorno = value
        End Set
    End Property

    Public Overridable Property NumReintegracao() As Integer
        Get
            Return _NumReintegracao.Value
        End Get
        Set(ByVal value As Integer)
            _NumReintegracao = value
        End Set
    End Property

    Public Overridable Property DataRescisao() As Date
        Get
            Return _DataRescisao.Value
        End Get
        Set(ByVal value As Date)
            _DataRescisao = value
        End Set
    End Property

    Public Overridable Property ContabilizaPagadora_CapEmp() As Boolean
        Get
            Return _ContabilizaPagadora_CapEmp
        End Get
        Set(ByVal value As Boolean)
            _ContabilizaPagadora_CapEmp = value
        End Set
    End Property

    Public Overridable Property Tipo_RatRes() As Integer
        Get
            ' Exposes an Integer? as Integer. The property cannot report an empty column; it can
            ' only return a stored number or throw when nothing was stored. Complementar_Res below
            ' behaves the same.
            Return _Tipo_RatRes.Value
        End Get
        Set(ByVal value As Integer)
            _Tipo_RatRes = value
        End Set
    End Property

    Public Overridable Property Complementar_Res() As Integer
        Get
            Return _Complementar_Res.Value
        End Get
        Set(ByVal value As Integer)
            _Complementar_Res = value
        End Set
    End Property

End Class
