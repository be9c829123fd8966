''' <summary>
''' Holds a component file's name and version, plus install flags parsed from colon-separated
''' suffixes. The constructor keeps the text before the first colon as the name. It reads each later
''' segment trimmed and case-insensitive: "tlb" sets RegistrarTLB, "ureg" sets LimparRegistro, and
''' "vb6" or "net" sets Tipo; unknown segments are ignored, and if both type words appear the last
''' one wins. For "a.dll:UREG:net" the name is "a.dll", LimparRegistro is True and Tipo is NET. The
''' version keeps only its text before a colon. ExisteNaOrigem and REgistradoNaOrigem change only
''' through their setters.
''' </summary>
<Serializable()> Public Class ArquivoInfo
    Private _nome As String
    Private _Versao As String
    Private _ExisteNaOrigem As Boolean
    Private _REgistradoNaOrigem As Boolean

    Private _RegistrarTLB As Boolean
    Private _LimparRegistro As Boolean
    Private _Tipo As TipoComponente

    Public Property REgistradoNaOrigem() As Boolean
        Get
            Return (_REgistradoNaOrigem)
        End Get
        Set(ByVal Value As Boolean)
            _REgistradoNaOrigem = Value
        End Set
    End Property

    Public Property ExisteNaOrigem() As Boolean
        Get
            Return (_ExisteNaOrigem)
        End Get
        Set(ByVal Value As Boolean)
            _ExisteNaOrigem = Value
        End Set
    End Property

    Public Sub New(ByVal Nome As String, ByVal Versao As String)
        Dim split() As String
        split = Nome.Split(":")
        _nome = split(0)
        _RegistrarTLB = False : _Tipo = TipoComponente.Nehum : _LimparRegistro = False

        If split.Length > 1 Then
            '---------------------------------------------------
            '- Identificando se o componente tem complementares,
            '- como:
            '-  Arquivo.Ocx:Tlb   'Recebera um Registro de TLB Tambem
            '-  Arquivo.net:Net                'Manifesto
            '-  Arquivo.dll:ureg:vb6           'Sera desregistrada a versao 6 (RegSvr.exe)
            '-  Arquivo.dll:ureg:net           'Sera desregistrada via caminhos do .NET Framework
            For i = 1 To split.Length - 1
                Select Case split(i).ToLower.Trim
                    Case "tlb"
                        _RegistrarTLB = True
                    Case "ureg"
                        _LimparRegistro = True
                    Case "vb6"
                        _Tipo = TipoComponente.VB6
                    Case "net"
                        _Tipo = TipoComponente.NET
                End Select
            Next
        End If

        split = Versao.Split(":")
        _Versao = split(0)
    End Sub

    Public Property Nome() As String
        Get
            Return (_nome)
        End Get
        Set(ByVal Value As String)
            _nome = Value
        End Set
    End Property

    Public Property Versao() As String
        Get
            Return (_Versao)
        End Get
        Set(ByVal Value As String)
            _Versao = Value
        End Set
    End Property

    Public Property RegistrarTLB() As Boolean
        Get
            Return _RegistrarTLB
        End Get
        Set(ByVal value As Boolean)
            _RegistrarTLB = value
        End Set
    End Property

    Public Property LimparRegistro() As Boolean
        Get
            Return _LimparRegistro
        End Get
        Set(ByVal Value As Boolean)
            _LimparRegistro = Value
        End Set
    End Property

    Public Property Tipo() As TipoComponente
        Get
            Return _Tipo
        End Get
        Set(ByVal Value As TipoComponente)
            _Tipo = Value
        End Set
    End Property
End Class
