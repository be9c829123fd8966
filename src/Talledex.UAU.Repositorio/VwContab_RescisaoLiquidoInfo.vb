' Holds one record of the columns named by
' _VwContab_RescisaoLiquido.VwContab_RescisaoLiquidoColumnNames as a plain data object also usable
' from COM. Each column has a private backing field and an Overridable property that only reads or
' writes it. Values arrive through the full constructor in one call, or through New() followed by
' individual setters. Columns whose field is declared with ? must be written before they are read,
' because their getters call .Value. The names object for column metadata is created on the first
' ColumnNames call and then reused by this record.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members, inherited ones included, through a generated dual
''' interface. Changing the set or order of public properties changes that interface for early-bound
''' COM clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VwContab_RescisaoLiquidoInfo
    Inherits Info

#Region "ColumnList"
    ''' <summary>
    ''' Shadows gives this class its own cache, hiding any same-named member of Info. It is Nothing
    ''' until ColumnNames is first called.
    ''' </summary>
    Private Shadows mColumnNames As _VwContab_RescisaoLiquido.VwContab_RescisaoLiquidoColumnNames
    ''' <summary>
    ''' Lista de Tabelas, Colunas, Apelidos, Formatação etc.
    ''' </summary>

    Public Shadows Function ColumnNames() As _VwContab_RescisaoLiquido.VwContab_RescisaoLiquidoColumnNames
        ' The first call creates the names object, and later calls return that same instance.
        ' Because this method is Shadows rather than Overrides, it is skipped when the record is
        ' used through an Info-typed reference.
        If mColumnNames Is Nothing Then
            mColumnNames = New _VwContab_RescisaoLiquido.VwContab_RescisaoLiquidoColumnNames()
        End If
        Return mColumnNames
    End Function
#End Region

    ''' <summary>
    ''' Field declarations decide what an unset read does. A ? field makes its getter throw
    ''' InvalidOperationException until set. Plain fields such as Liquido, DataFolha, Valor,
    ''' Valor_Pag, Cod_pes, Ord, NumCapRH, NumResFer and ContabilizaPagadora_CapEmp return their
    ''' type's default, and String fields return Nothing.
    ''' </summary>
    Private _Liquido As Integer

    Private _EmpresaLot As Short?

    Private _EmpresaContab As Short?

    Private _EmpresaPagamento As Short?

    Private _EmpresaProc As Short?

    Private _ObraLot As String

    Private _ObraContab As String

    Private _ObraPagamento As String

    Private _ObraProc As String

    Private _DataFolha As Date

    Private _TipoFolha As String

    Private _Valor As Double

    Private _Valor_Pag As Double

    Private _CAP As String

    Private _Tipo_PD As String

    ''' <summary>
    ''' Boolean? behind a Boolean property: an unset Retencao_PD throws on read instead of returning
    ''' False. CodProvDesc and Reintegrado below are likewise nullable.
    ''' </summary>
    Private _Retencao_PD As Boolean?

    Private _CodProvDesc As Short?

    Private _NumProc As Integer?

    Private _Cod_pes As Integer

    Private _Nome_pes As String

    Private _Reintegrado As Integer?

    Private _Tipo As String

    Private _Ord As Integer

    Private _DescCap As String

    Private _DataPgto As Date?

    Private _NumCapRH As Integer

    ''' <summary>
    ''' Byte holds 0 to 255, so any value copied into NumResFer from a wider integer must fit that
    ''' range. An unset value reads as 0.
    ''' </summary>
    Private _NumResFer As Byte

    Private _DataAnoAqFerias As Date?

    Private _DataRetorno As Date?

    Private _NumReintegracao As Integer?

    Private _DataRescisao As Date?

    Private _ContabilizaPagadora_CapEmp As Boolean

    ''' <summary>
    ''' Byte? behind a Byte property: an unset Tipo_RatRes throws on read, and a set value is
    ''' limited to 0 to 255.
    ''' </summary>
    Private _Tipo_RatRes As Byte?

    Private _Complementar_Res As Boolean?

    ''' <summary>
    ''' Leaves all fields at their defaults. Reading EmpresaLot, Retencao_PD, NumProc or any other
    ''' ?-backed column before assigning it throws. DataFolha, Valor and Valor_Pag instead read
    ''' Date.MinValue, 0 and 0.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' All arguments are non-nullable and are assigned through the Overridable properties, so
    ''' afterwards every ? field has a value and no getter throws. A derived class's setter
    ''' overrides run here, before its own constructor body, and a column cannot be left empty
    ''' through this overload. Unlike VwContab_FeriasRubricaInfo, this class has no NumProcPDC or
    ''' GeraProcessoEhEstavaVazio column. NumResFer and Tipo_RatRes arrive as Byte, so each must be
    ''' within 0 to 255 before the call.
    ''' </summary>
    Public Sub New(ByVal Liquido As Integer, ByVal EmpresaLot As Short, ByVal EmpresaContab As Short, _
                   ByVal EmpresaPagamento As Short, ByVal EmpresaProc As Short, ByVal ObraLot As String, _
                   ByVal ObraContab As String, ByVal ObraPagamento As String, ByVal ObraProc As String, _
                   ByVal DataFolha As Date, ByVal TipoFolha As String, ByVal Valor As Double, _
                   ByVal Valor_Pag As Double, ByVal CAP As String, ByVal Tipo_PD As String, _
                   ByVal Retencao_PD As Boolean, ByVal CodProvDesc As Short, ByVal NumProc As Integer, _
                   ByVal Cod_pes As Integer, ByVal Nome_pes As String, ByVal Reintegrado As Integer, _
                   ByVal Tipo As String, ByVal Ord As Integer, ByVal DescCap As String, ByVal DataPgto As Date, _
                   ByVal NumCapRH As Integer, ByVal NumResFer As Byte, ByVal DataAnoAqFerias As Date, _
                   ByVal DataRetorno As Date, ByVal NumReintegracao As Integer, ByVal DataRescisao As Date, _
                   ByVal ContabilizaPagadora_CapEmp As Boolean, ByVal Tipo_RatRes As Byte, _
                   ByVal Complementar_Res As Boolean)

        ' Setters touch only their own field, so these assignments can run in any order without
        ' changing the result.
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

        Me.Cod_pes = Cod_pes

        Me.Nome_pes = Nome_pes

        Me.Reintegrado = Reintegrado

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
            ' EmpresaLot is nullable in this class, so unlike a plain Short it throws when read
            ' before any assignment. After EmpresaLot = 3 it returns 3.
            Return _EmpresaLot.Value
        End Get
        Set(ByVal value As Short)
            _EmpresaLot = value
        End Set
    End Property

    Public Overridable Property EmpresaContab() As Short
        Get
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
            ' DataFolha is a plain Date field, so it never throws. A record built with New() and
            ' no assignment reports Date.MinValue rather than an empty date.
            Return _DataFolha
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
            ' Plain Double: an unassigned Valor reads 0, indistinguishable from a stored 0.
            Return _Valor
        End Get
        Set(ByVal value As Double)
            _Valor = value
        End Set
    End Property

    Public Overridable Property Valor_Pag() As Double
        Get
            Return _Valor_Pag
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
            ' .Value on a Boolean?: an unset value throws, and after Retencao_PD = False it
            ' returns False.
            Return _Retencao_PD.Value
        End Get
        Set(ByVal value As Boolean)
            _Retencao_PD = value
        End Set
    End Property

    Public Overridable Property CodProvDesc() As Short
        Get
            Return _CodProvDesc.Value
        End Get
        Set(ByVal value As Short)
            _CodProvDesc = value
        End Set
    End Property

    Public Overridable Property NumProc() As Integer
        Get
            Return _NumProc.Value
        End Get
        Set(ByVal value As Integer)
            _NumProc = value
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
            Return _Reintegrado.Value
        End Get
        Set(ByVal value As Integer)
            _Reintegrado = value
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

    Public Overridable Property NumResFer() As Byte
        Get
            Return _NumResFer
        End Get
        Set(ByVal value As Byte)
            _NumResFer = value
        End Set
    End Property

    Public Overridable Property DataAnoAqFerias() As Date
        Get
            ' DataAnoAqFerias is Date? here, so this getter throws when unset. DataRetorno and
            ' DataRescisao below behave the same.
            Return _DataAnoAqFerias.Value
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

    Public Overridable Property Tipo_RatRes() As Byte
        Get
            Return _Tipo_RatRes.Value
        End Get
        Set(ByVal value As Byte)
            _Tipo_RatRes = value
        End Set
    End Property

    Public Overridable Property Complementar_Res() As Boolean
        Get
            ' Stored as Boolean?, so reading before Complementar_Res has been assigned throws
            ' instead of returning False.
            Return _Complementar_Res.Value
        End Get
        Set(ByVal value As Boolean)
            _Complementar_Res = value
        End Set
    End Property

End Class
