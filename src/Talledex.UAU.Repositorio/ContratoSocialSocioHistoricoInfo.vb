' Holds the values of one ContratoSocialSocioHistorico record keyed by NumHist and CodPes, with
' each property mapped one-to-one to a protected backing field. It is loaded through the
' 15-argument constructor or through setters after the empty constructor. Four fields are Nullable
' while their properties expose bare Integer or Double values, so those getters require a prior
' assignment. ColumnNames builds this instance's DAL ContratoSocialSocioHistoricoColumnNames
' object on first request and reuses it afterwards.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes a dual class interface for COM built from the public members, so the member
''' list and its order are part of what COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContratoSocialSocioHistoricoInfo
    Inherits Info

    Protected _NumHist_cssh As Integer
    Protected _CodPes_cssh As Integer
    Protected _PorcCota_cssh As Double
    ''' <summary>
    ''' Unlike the ContratoSocialSocioEmpresa classes, ValCota is a plain Double here. It reads 0
    ''' until set instead of throwing.
    ''' </summary>
    Protected _ValCota_cssh As Double
    Protected _Empresa_cssh As Short
    ''' <summary>
    ''' PorcCotaVotante, CodPesRepLegal, Produto and Contrato are the Nullable fields in this class,
    ''' and each starts with no value.
    ''' </summary>
    Protected _PorcCotaVotante_cssh As Nullable(Of Double)
    Protected _CodPesRepLegal_cssh As Nullable(Of Integer)
    Protected _QualificacaoPesSped_cssh As String
    Protected _ObraInsumo_cssh As String
    Protected _ItemProcesso_cssh As String
    Protected _InsumoPlanejado_cssh As String
    Protected _Produto_cssh As Nullable(Of Integer)
    Protected _Contrato_cssh As Nullable(Of Integer)
    Protected _Item_cssh As String
    Protected _Comp_cssh As String

    ' ------------------------ Construtores -------------------------
    Public Sub New()
        ' This constructor leaves the four Nullable fields without values and the strings as
        ' Nothing.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Because every Nullable column is passed as a plain value type, an object built here has a
    ''' value in all four Nullable fields.
    ''' </summary>
    Public Sub New(ByVal NumHist_cssh As Integer, ByVal CodPes_cssh As Integer, ByVal PorcCota_cssh As Double, ByVal ValCota_cssh As Double, ByVal Empresa_cssh As Short, ByVal PorcCotaVotante_cssh As Double, ByVal CodPesRepLegal_cssh As Integer, ByVal QualificacaoPesSped_cssh As String, ByVal ObraInsumo_cssh As String, ByVal ItemProcesso_cssh As String, ByVal InsumoPlanejado_cssh As String, ByVal Produto_cssh As Integer, ByVal Contrato_cssh As Integer, ByVal Item_cssh As String, ByVal Comp_cssh As String)
        MyBase.New()
        ' Values are assigned through the Overridable properties, so derived setters run during
        ' base construction.
        Me.NumHist_cssh = NumHist_cssh
        Me.CodPes_cssh = CodPes_cssh
        Me.PorcCota_cssh = PorcCota_cssh
        Me.ValCota_cssh = ValCota_cssh
        Me.Empresa_cssh = Empresa_cssh
        Me.PorcCotaVotante_cssh = PorcCotaVotante_cssh
        Me.CodPesRepLegal_cssh = CodPesRepLegal_cssh
        Me.QualificacaoPesSped_cssh = QualificacaoPesSped_cssh
        Me.ObraInsumo_cssh = ObraInsumo_cssh
        Me.ItemProcesso_cssh = ItemProcesso_cssh
        Me.InsumoPlanejado_cssh = InsumoPlanejado_cssh
        Me.Produto_cssh = Produto_cssh
        Me.Contrato_cssh = Contrato_cssh
        Me.Item_cssh = Item_cssh
        Me.Comp_cssh = Comp_cssh
    End Sub

    ' ------------------------ Propriedades -------------------------
    Public Overridable Property NumHist_cssh() As Integer
        Get
            Return _NumHist_cssh
        End Get
        Set(ByVal Value As Integer)
            _NumHist_cssh = Value
        End Set
    End Property


    Public Overridable Property CodPes_cssh() As Integer
        Get
            Return _CodPes_cssh
        End Get
        Set(ByVal Value As Integer)
            _CodPes_cssh = Value
        End Set
    End Property


    Public Overridable Property PorcCota_cssh() As Double
        Get
            Return _PorcCota_cssh
        End Get
        Set(ByVal Value As Double)
            _PorcCota_cssh = Value
        End Set
    End Property


    Public Overridable Property ValCota_cssh() As Double
        Get
            Return _ValCota_cssh
        End Get
        Set(ByVal Value As Double)
            _ValCota_cssh = Value
        End Set
    End Property


    Public Overridable Property Empresa_cssh() As Short
        Get
            Return _Empresa_cssh
        End Get
        Set(ByVal Value As Short)
            _Empresa_cssh = Value
        End Set
    End Property


    Public Overridable Property PorcCotaVotante_cssh() As Double
        Get
            ' Nullable(Of Double).Value throws InvalidOperationException when PorcCotaVotante_cssh
            ' was never set.
            Return _PorcCotaVotante_cssh.Value
        End Get
        Set(ByVal Value As Double)
            ' Each set stores a Nullable with HasValue True, and no property clears it.
            _PorcCotaVotante_cssh = New Nullable(Of Double)(Value)
        End Set
    End Property


    Public Overridable Property CodPesRepLegal_cssh() As Integer
        Get
            Return _CodPesRepLegal_cssh.Value
        End Get
        Set(ByVal Value As Integer)
            _CodPesRepLegal_cssh = New Nullable(Of Integer)(Value)
        End Set
    End Property


    Public Overridable Property QualificacaoPesSped_cssh() As String
        Get
            Return _QualificacaoPesSped_cssh
        End Get
        Set(ByVal Value As String)
            _QualificacaoPesSped_cssh = Value
        End Set
    End Property


    Public Overridable Property ObraInsumo_cssh() As String
        Get
            Return _ObraInsumo_cssh
        End Get
        Set(ByVal Value As String)
            _ObraInsumo_cssh = Value
        End Set
    End Property


    Public Overridable Property ItemProcesso_cssh() As String
        Get
            Return _ItemProcesso_cssh
        End Get
        Set(ByVal Value As String)
            _ItemProcesso_cssh = Value
        End Set
    End Property


    Public Overridable Property InsumoPlanejado_cssh() As String
        Get
            Return _InsumoPlanejado_cssh
        End Get
        Set(ByVal Value As String)
            _InsumoPlanejado_cssh = Value
        End Set
    End Property


    Public Overridable Property Produto_cssh() As Integer
        Get
            ' Produto_cssh and Contrato_cssh share this rule: the getter throws until the field
            ' has been assigned.
            Return _Produto_cssh.Value
        End Get
        Set(ByVal Value As Integer)
            _Produto_cssh = New Nullable(Of Integer)(Value)
        End Set
    End Property


    Public Overridable Property Contrato_cssh() As Integer
        Get
            Return _Contrato_cssh.Value
        End Get
        Set(ByVal Value As Integer)
            _Contrato_cssh = New Nullable(Of Integer)(Value)
        End Set
    End Property


    Public Overridable Property Item_cssh() As String
        Get
            Return _Item_cssh
        End Get
        Set(ByVal Value As String)
            _Item_cssh = Value
        End Set
    End Property


    Public Overridable Property Comp_cssh() As String
        Get
            Return _Comp_cssh
        End Get
        Set(ByVal Value As String)
            _Comp_cssh = Value
        End Set
    End Property

    ''' <summary>
    ''' The column-name object is cached per instance, not shared.
    ''' </summary>
    Private _columnNamesCache As _ContratoSocialSocioHistorico.ContratoSocialSocioHistoricoColumnNames
    Public Function ColumnNames() As _ContratoSocialSocioHistorico.ContratoSocialSocioHistoricoColumnNames
        ' It is created once, on the first call; after that the same reference is returned.
        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _ContratoSocialSocioHistorico.ContratoSocialSocioHistoricoColumnNames
        End If
        Return _columnNamesCache
    End Function

End Class
