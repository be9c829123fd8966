' Holds one record of the columns named by
' _VwContab_RescisaoRubrica.VwContab_RescisaoRubricaColumnNames as a plain data object also
' reachable from COM. Every column pairs a private field with an Overridable property that just
' stores and returns it. A record is filled either all at once by the long constructor, or by
' New() and then one setter per column. A column whose field is declared with ? has a getter that
' calls .Value, so it must be assigned before being read. ColumnNames builds its metadata object
' once per record and hands back the same one after that.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual publishes the public members, inherited ones included, as a generated dual COM
''' interface. Reordering or removing properties therefore changes what early-bound COM callers see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VwContab_RescisaoRubricaInfo
    Inherits Info

#Region "ColumnList"
    ''' <summary>
    ''' Shadows makes this a separate cache that hides any same-named Info member. It is Nothing
    ''' until the first ColumnNames call.
    ''' </summary>
    Private Shadows mColumnNames As _VwContab_RescisaoRubrica.VwContab_RescisaoRubricaColumnNames
    ''' <summary>
    ''' Lista de Tabelas, Colunas, Apelidos, Formatação etc.
    ''' </summary>

    Public Shadows Function ColumnNames() As _VwContab_RescisaoRubrica.VwContab_RescisaoRubricaColumnNames
        ' Created once and reused, so repeated calls on the same record return the same object.
        ' Because the method Shadows rather than Overrides, a call made through an Info-typed
        ' reference does not reach it.
        If mColumnNames Is Nothing Then
            mColumnNames = New _VwContab_RescisaoRubrica.VwContab_RescisaoRubricaColumnNames()
        End If
        Return mColumnNames
    End Function
#End Region

    ''' <summary>
    ''' Nullability differs per column and decides what an unset read does: fields with ? throw,
    ''' while plain fields return their type's default. Here Liquido, DataFolha, Retencao_PD,
    ''' CodProvDesc, Cod_pes, Ord, NumCapRH, NumResFer and ContabilizaPagadora_CapEmp are plain.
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

    ''' <summary>
    ''' Valor and Valor_Pag are Double?, so each throws when read unset instead of returning 0.
    ''' </summary>
    Private _Valor As Double?

    Private _Valor_Pag As Double?

    Private _CAP As String

    Private _Tipo_PD As String

    Private _Retencao_PD As Boolean

    Private _CodProvDesc As Short

    Private _NumProc As Integer?

    ''' <summary>
    ''' NumProcPDC is nullable and independent of NumProc. Setting one does not give the other a
    ''' value, and each throws until its own setter runs.
    ''' </summary>
    Private _NumProcPDC As Integer?

    Private _Cod_pes As Integer

    Private _Nome_pes As String

    Private _Reintegrado As Integer?

    Private _Tipo As String

    Private _Ord As Integer

    Private _DescCap As String

    Private _DataPgto As Date?

    Private _NumCapRH As Integer

    Private _NumResFer As Byte

    Private _DataAnoAqFerias As Date?

    Private _DataRetorno As Date?

    Private _NumReintegracao As Integer?

    Private _DataRescisao As Date?

    Private _ContabilizaPagadora_CapEmp As Boolean

    Private _Tipo_RatRes As Byte?

    Private _Complementar_Res As Boolean?

    ''' <summary>
    ''' Leaves every field at its default. Reading Valor, NumProc, Reintegrado or any other ?-backed
    ''' column before assigning it throws. DataFolha, Retencao_PD and CodProvDesc instead return
    ''' Date.MinValue, False and 0.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every argument is non-nullable and is assigned through its Overridable property, so
    ''' afterwards each ? field holds a value and no getter throws. Any setter override in a derived
    ''' class runs before that class's constructor body, and no column can be left empty through
    ''' this overload. NumResFer and Tipo_RatRes are Byte parameters, so values passed in must lie
    ''' in 0 to 255. The Short arguments for the Empresa columns widen to Short? on assignment.
    ''' </summary>
    Public Sub New(ByVal Liquido As Integer, ByVal EmpresaLot As Short, ByVal EmpresaContab As Short, _
                   ByVal EmpresaPagamento As Short, ByVal EmpresaProc As Short, ByVal ObraLot As String, _
                   ByVal ObraContab As String, ByVal ObraPagamento As String, ByVal ObraProc As String, _
                   ByVal DataFolha As Date, ByVal TipoFolha As String, ByVal Valor As Double, _
                   ByVal Valor_Pag As Double, ByVal CAP As String, ByVal Tipo_PD As String, _
                   ByVal Retencao_PD As Boolean, ByVal CodProvDesc As Short, ByVal NumProc As Integer, _
                   ByVal NumProcPDC As Integer, ByVal Cod_pes As Integer, ByVal Nome_pes As String, _
                   ByVal Reintegrado As Integer, ByVal Tipo As String, ByVal Ord As Integer, _
                   ByVal DescCap As String, ByVal DataPgto As Date, ByVal NumCapRH As Integer, _
                   ByVal NumResFer As Byte, ByVal DataAnoAqFerias As Date, ByVal DataRetorno As Date, _
                   ByVal NumReintegracao As Integer, ByVal DataRescisao As Date, _
                   ByVal ContabilizaPagadora_CapEmp As Boolean, ByVal Tipo_RatRes As Byte, _
                   ByVal Complementar_Res As Boolean)

        ' Each setter writes only its own field, so the order of these assignments has no effect
        ' on the final state.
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

    ''' <summary>
    ''' (Vide VwContab_Rescisao)
    ''' </summary>

    Public Overridable Property Liquido() As Integer
        Get
            ' Plain Integer field: an unset Liquido reads 0, the same as a stored 0.
            Return _Liquido
        End Get
        Set(ByVal value As Integer)
            _Liquido = value
        End Set
    End Property

    Public Overridable Property EmpresaLot() As Short
        Get
            ' .Value on a Short?: EmpresaLot throws until assigned. After EmpresaLot = 0 it
            ' returns 0, since the setter stores zero as a value. The other three Empresa getters
            ' follow the same rule.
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

    ''' <summary>
    ''' (Vide VwPGT_RescisaoRubrica.DataFolha).
    ''' Data de pagamento do RESCISAO
    ''' </summary>

    Public Overridable Property DataFolha() As Date
        Get
            ' DataFolha is a plain Date field, so this getter never throws. A record never given a
            ' DataFolha returns Date.MinValue.
            Return _DataFolha
        End Get
        Set(ByVal value As Date)
            _DataFolha = value
        End Set
    End Property
    ''' <summary>
    ''' (Vide VwPGT_RescisaoRubrica.TipoFolha)
    ''' </summary>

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
            ' Throws when Valor was never assigned; after Valor = 12.5 it returns 12.5.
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
            ' Plain Boolean: an unset Retencao_PD reads False, indistinguishable from an explicit
            ' False.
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
            ' Reintegrado is Integer? behind an Integer property, so reading it unset throws
            ' rather than returning 0.
            Return _Reintegrado.Value
        End Get
        Set(ByVal value As Integer)
            _Reintegrado = value
        End Set
    End Property

    ''' <summary>
    ''' (Vide VwPGT_RescisaoRubrica.Tipo)
    ''' </summary>

    Public Overridable Property Tipo() As String
        Get
            Return _Tipo
        End Get
        Set(ByVal value As String)
            _Tipo = value
        End Set
    End Property

    ''' <summary>
    ''' (Vide VwPGT_RescisaoRubrica.Ord)
    ''' </summary>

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
            ' Byte field without ?: NumResFer returns 0 when unset and can only hold 0 to 255.
            Return _NumResFer
        End Get
        Set(ByVal value As Byte)
            _NumResFer = value
        End Set
    End Property

    Public Overridable Property DataAnoAqFerias() As Date
        Get
            ' DataAnoAqFerias is Date?, so this getter throws until assigned. DataPgto,
            ' DataRetorno and DataRescisao behave the same.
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
            ' Tipo_RatRes and Complementar_Res below are nullable Byte and Boolean, so each must
            ' be assigned before it is read.
            Return _Tipo_RatRes.Value
        End Get
        Set(ByVal value As Byte)
            _Tipo_RatRes = value
        End Set
    End Property

    Public Overridable Property Complementar_Res() As Boolean
        Get
            Return _Complementar_Res.Value
        End Get
        Set(ByVal value As Boolean)
            _Complementar_Res = value
        End Set
    End Property

End Class
