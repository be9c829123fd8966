''' <summary>
''' Holds one file entry read from a colon-separated descriptor. The constructor keeps the first
''' segment as the name and reads each later segment as a flag, case-insensitively and trimmed.
''' "tlb" sets RegistrarTLB, "ureg" sets LimparRegistro, and "vb6" or "net" sets Tipo. The version
''' keeps only the text before its first colon. ExisteNaOrigem and REgistradoNaOrigem start False
''' and are set only through their properties.
''' </summary>
Public Enum TipoComponente
    Nehum
    VB6
    NET
End Enum
Public Class ArquivoInfo
    Private _nome As String
    Private _Versao As String
    Private _ExisteNaOrigem As Boolean
    Private _REgistradoNaOrigem As Boolean
    Private _RegistrarTLB As Boolean
    Private _LimparRegistro As Boolean
    Private _Tipo As TipoComponente

    Public Property REgistradoNaOrigem() As Boolean
        Get
            Return _REgistradoNaOrigem
        End Get
        Set(ByVal value As Boolean)
            _REgistradoNaOrigem = value
        End Set
    End Property

    Public Property ExisteNaOrigem() As Boolean
        Get
            Return _ExisteNaOrigem
        End Get
        Set(ByVal value As Boolean)
            _ExisteNaOrigem = value
        End Set
    End Property

    ''' <summary>
    ''' Example: Nome "Comp.dll:TLB: vb6" gives name "Comp.dll", RegistrarTLB True and Tipo VB6. The
    ''' name segment is not trimmed.
    ''' </summary>
    Sub New(ByVal Nome As String, ByVal Versao As String)
        Dim C() As String = Nome.Split(":"c)
        _nome = C(0)
        _RegistrarTLB = False
        _Tipo = TipoComponente.Nehum
        'Efetuar limpeza de chave,
        'evitar erro de REgistro.
        _LimparRegistro = False

        If C.Length > 1 Then
            For i As Integer = 1 To C.Length - 1
                ' Unknown flags are ignored. If both "vb6" and "net" appear, the later one decides
                ' Tipo.
                Select Case C(i).ToLower.Trim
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
        ' Example: "1.2.0:x" keeps "1.2.0". A version with no colon is kept whole.
        C = Versao.Split(":"c)
        _Versao = C(0)
    End Sub

    Public Property Nome() As String
        Get
            Return _nome
        End Get
        Set(ByVal value As String)
            _nome = value
        End Set
    End Property

    Public Property Versao() As String
        Get
            Return _Versao
        End Get
        Set(ByVal value As String)
            _Versao = value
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
        Set(ByVal value As Boolean)
            _LimparRegistro = value
        End Set
    End Property

    Public Property Tipo() As TipoComponente
        Get
            Return _Tipo
        End Get
        Set(ByVal value As TipoComponente)
            _Tipo = value
        End Set
    End Property
End Class
