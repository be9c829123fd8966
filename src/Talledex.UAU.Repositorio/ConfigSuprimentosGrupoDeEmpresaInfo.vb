' Carries one record of settings as sixteen pass-through properties, strings and Bytes, over
' protected backing fields, and is exposed to COM through an automatically generated dual
' interface. An instance is filled either field by field through the setters after the empty
' constructor or in one step through the full constructor, which routes every argument through the
' same setters. Nothing is validated, trimmed or converted on the way in or out. ColumnNames
' lazily builds a column-name object on its first call and returns that cached object afterwards.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigSuprimentosGrupoDeEmpresaInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' All backing fields are Protected, so subclasses can read or write them directly and so
    ''' bypass any overriding property logic.
    ''' </summary>
    Protected _CodGrpEmp_csge As String
    ''' <summary>
    ''' The Byte fields can only hold 0 through 255; nothing in this class decides which values in
    ''' that range are meaningful.
    ''' </summary>
    Protected _ApropriaSIFrete_csge As Byte
    Protected _ProjecaoRequisicaoCompra_csge As Byte
    Protected _ImprimirEspecMapa_csge As Byte
    Protected _ImprimirEspecOrdemCompra_csge As Byte
    Protected _ImprimirEspecPedidoCompra_csge As Byte
    Protected _ImprimirEmailUsuarioOC_csge As Byte
    ''' <summary>
    ''' With the empty constructor the String fields start as Nothing, not as empty strings, until a
    ''' setter assigns them.
    ''' </summary>
    Protected _EmailSuprimentos_csge As String
    Protected _TituloPedido_csge As String
    Protected _TituloOrdemCompra_csge As String
    Protected _TituloMapaCotacao_csge As String
    Protected _TituloOrdemServico_csge As String
    Protected _ObsOrdemCompraEmpresa_csge As String
    Protected _ObsOrdemCompraFornec_csge As String
    Protected _ObsOrdemServicoEmpresa_csge As String
    Protected _ObsOrdemServiceFornec_csge As String

    ''' <summary>
    ''' Leaves every Byte at 0 and every String at Nothing, so callers must set each value they
    ''' need.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The arguments are positional, and long runs of neighbouring parameters share a type, so
    ''' passing two Byte or two String values in swapped order still compiles and silently stores
    ''' each value in the other property.
    ''' </summary>
    Public Sub New( _
            ByVal CodGrpEmp_csge As String, _
            ByVal ApropriaSIFrete_csge As Byte, _
            ByVal ProjecaoRequisicaoCompra_csge As Byte, _
            ByVal ImprimirEspecMapa_csge As Byte, _
            ByVal ImprimirEspecOrdemCompra_csge As Byte, _
            ByVal ImprimirEspecPedidoCompra_csge As Byte, _
            ByVal ImprimirEmailUsuarioOC_csge As Byte, _
            ByVal EmailSuprimentos_csge As String, _
            ByVal TituloPedido_csge As String, _
            ByVal TituloOrdemCompra_csge As String, _
            ByVal TituloMapaCotacao_csge As String, _
            ByVal TituloOrdemServico_csge As String, _
            ByVal ObsOrdemCompraEmpresa_csge As String, _
            ByVal ObsOrdemCompraFornec_csge As String, _
            ByVal ObsOrdemServicoEmpresa_csge As String, _
            ByVal ObsOrdemServiceFornec_csge As String)

        ' Assigns through the Overridable properties, so a subclass's overridden setters run
        ' during construction, before the subclass's own constructor body.
        Me.CodGrpEmp_csge = CodGrpEmp_csge
        Me.ApropriaSIFrete_csge = ApropriaSIFrete_csge
        Me.ProjecaoRequisicaoCompra_csge = ProjecaoRequisicaoCompra_csge
        Me.ImprimirEspecMapa_csge = ImprimirEspecMapa_csge
        Me.ImprimirEspecOrdemCompra_csge = ImprimirEspecOrdemCompra_csge
        Me.ImprimirEspecPedidoCompra_csge = ImprimirEspecPedidoCompra_csge
        Me.ImprimirEmailUsuarioOC_csge = ImprimirEmailUsuarioOC_csge
        Me.EmailSuprimentos_csge = EmailSuprimentos_csge
        Me.TituloPedido_csge = TituloPedido_csge
        Me.TituloOrdemCompra_csge = TituloOrdemCompra_csge
        Me.TituloMapaCotacao_csge = TituloMapaCotacao_csge
        Me.TituloOrdemServico_csge = TituloOrdemServico_csge
        Me.ObsOrdemCompraEmpresa_csge = ObsOrdemCompraEmpresa_csge
        Me.ObsOrdemCompraFornec_csge = ObsOrdemCompraFornec_csge
        Me.ObsOrdemServicoEmpresa_csge = ObsOrdemServicoEmpresa_csge
        Me.ObsOrdemServiceFornec_csge = ObsOrdemServiceFornec_csge

    End Sub

    ''' <summary>
    ''' Each property here returns and stores its backing field unchanged, with no checks or side
    ''' effects.
    ''' </summary>
    Public Overridable Property CodGrpEmp_csge() As String
        Get
            Return _CodGrpEmp_csge
        End Get
        Set(ByVal Value As String)
            _CodGrpEmp_csge = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores whatever Byte it receives; for example, 7 is kept as 7, since nothing limits the
    ''' value to 0 or 1.
    ''' </summary>
    Public Overridable Property ApropriaSIFrete_csge() As Byte
        Get
            Return _ApropriaSIFrete_csge
        End Get
        Set(ByVal Value As Byte)
            _ApropriaSIFrete_csge = Value
        End Set
    End Property

    Public Overridable Property ProjecaoRequisicaoCompra_csge() As Byte
        Get
            Return _ProjecaoRequisicaoCompra_csge
        End Get
        Set(ByVal Value As Byte)
            _ProjecaoRequisicaoCompra_csge = Value
        End Set
    End Property

    Public Overridable Property ImprimirEspecMapa_csge() As Byte
        Get
            Return _ImprimirEspecMapa_csge
        End Get
        Set(ByVal Value As Byte)
            _ImprimirEspecMapa_csge = Value
        End Set
    End Property

    Public Overridable Property ImprimirEspecOrdemCompra_csge() As Byte
        Get
            Return _ImprimirEspecOrdemCompra_csge
        End Get
        Set(ByVal Value As Byte)
            _ImprimirEspecOrdemCompra_csge = Value
        End Set
    End Property

    Public Overridable Property ImprimirEspecPedidoCompra_csge() As Byte
        Get
            Return _ImprimirEspecPedidoCompra_csge
        End Get
        Set(ByVal Value As Byte)
            _ImprimirEspecPedidoCompra_csge = Value
        End Set
    End Property

    Public Overridable Property ImprimirEmailUsuarioOC_csge() As Byte
        Get
            Return _ImprimirEmailUsuarioOC_csge
        End Get
        Set(ByVal Value As Byte)
            _ImprimirEmailUsuarioOC_csge = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept as given, with no address-format or length check; an empty string and Nothing are both
    ''' stored as they come.
    ''' </summary>
    Public Overridable Property EmailSuprimentos_csge() As String
        Get
            Return _EmailSuprimentos_csge
        End Get
        Set(ByVal Value As String)
            _EmailSuprimentos_csge = Value
        End Set
    End Property

    ''' <summary>
    ''' Like the other title and note properties below, this is a plain pass-through string with no
    ''' length limit enforced here.
    ''' </summary>
    Public Overridable Property TituloPedido_csge() As String
        Get
            Return _TituloPedido_csge
        End Get
        Set(ByVal Value As String)
            _TituloPedido_csge = Value
        End Set
    End Property

    Public Overridable Property TituloOrdemCompra_csge() As String
        Get
            Return _TituloOrdemCompra_csge
        End Get
        Set(ByVal Value As String)
            _TituloOrdemCompra_csge = Value
        End Set
    End Property

    Public Overridable Property TituloMapaCotacao_csge() As String
        Get
            Return _TituloMapaCotacao_csge
        End Get
        Set(ByVal Value As String)
            _TituloMapaCotacao_csge = Value
        End Set
    End Property

    Public Overridable Property TituloOrdemServico_csge() As String
        Get
            Return _TituloOrdemServico_csge
        End Get
        Set(ByVal Value As String)
            _TituloOrdemServico_csge = Value
        End Set
    End Property

    Public Overridable Property ObsOrdemCompraEmpresa_csge() As String
        Get
            Return _ObsOrdemCompraEmpresa_csge
        End Get
        Set(ByVal Value As String)
            _ObsOrdemCompraEmpresa_csge = Value
        End Set
    End Property

    Public Overridable Property ObsOrdemCompraFornec_csge() As String
        Get
            Return _ObsOrdemCompraFornec_csge
        End Get
        Set(ByVal Value As String)
            _ObsOrdemCompraFornec_csge = Value
        End Set
    End Property

    Public Overridable Property ObsOrdemServicoEmpresa_csge() As String
        Get
            Return _ObsOrdemServicoEmpresa_csge
        End Get
        Set(ByVal Value As String)
            _ObsOrdemServicoEmpresa_csge = Value
        End Set
    End Property

    ''' <summary>
    ''' The last of the properties set by the full constructor, matched to the parameter that has
    ''' the same name.
    ''' </summary>
    Public Overridable Property ObsOrdemServiceFornec_csge() As String
        Get
            Return _ObsOrdemServiceFornec_csge
        End Get
        Set(ByVal Value As String)
            _ObsOrdemServiceFornec_csge = Value
        End Set
    End Property

    ''' <summary>
    ''' Left as Nothing until ColumnNames is first called, and never reset afterwards.
    ''' </summary>
    Private _ColumnNames As _ConfigSuprimentosGrupoDeEmpresa.ConfigSuprimentosGrupoDeEmpresaColumnNames

    Public Function ColumnNames() As _ConfigSuprimentosGrupoDeEmpresa.ConfigSuprimentosGrupoDeEmpresaColumnNames

        ' Builds the column-name object once per instance, so repeated calls return the same
        ' reference rather than a new object each time.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ConfigSuprimentosGrupoDeEmpresa.ConfigSuprimentosGrupoDeEmpresaColumnNames
        End If

        Return _ColumnNames

    End Function

End Class
