' Holds a Repositorio.ManifestoEletronico reference and ten text values as read-write properties
' for another caller to fill and read; no member computes, validates or cross-checks anything.
Namespace ClassesDeNegocio.MDFe

''' <summary>
''' AutoDual exposes a dual class interface to COM, so both late-bound and early-bound clients can
''' call these properties; adding or reordering public members changes that interface's layout and
''' can break early-bound clients built against it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DAMDFe

    ''' <summary>
    ''' Every field starts as Nothing, and each getter returns Nothing until its setter has run.
    ''' </summary>
    Private _Manifesto As Repositorio.ManifestoEletronico
    ''' <summary>
    ''' The CPF and name values are kept as separate strings, and nothing here keeps them in step
    ''' with each other.
    ''' </summary>
    Private _CondutoresCPF As String
    Private _CondutoresNomes As String
    Private _Observacao As String
    ''' <summary>
    ''' Quantities are held as text, so any string is accepted, including empty or non-numeric ones;
    ''' code that reads them must convert them itself.
    ''' </summary>
    Private _QtdCTe As String
    Private _QtdNFe As String
    Private _CIOT As String
    Private _ValePedRespCNPJ As String
    Private _ValePedFornCNPJ As String
    Private _ValePedComprovante As String
    Private _UFCarregamento As String

    Public Property Manifesto() As Repositorio.ManifestoEletronico
        Get
            Return _Manifesto
        End Get
        Set(ByVal value As Repositorio.ManifestoEletronico)
            _Manifesto = value
        End Set
    End Property
    Public Property CondutoresCPF() As String
        Get
            Return _CondutoresCPF
        End Get
        Set(ByVal value As String)
            _CondutoresCPF = value
        End Set
    End Property
    Public Property CondutoresNomes() As String
        Get
            Return _CondutoresNomes
        End Get
        Set(ByVal value As String)
            _CondutoresNomes = value
        End Set
    End Property
    Public Property Observacao() As String
        Get
            Return _Observacao
        End Get
        Set(ByVal value As String)
            _Observacao = value
        End Set
    End Property
    Public Property QtdCTe() As String
        Get
            Return _QtdCTe
        End Get
        Set(ByVal value As String)
            _QtdCTe = value
        End Set
    End Property
    Public Property QtdNFe() As String
        Get
            Return _QtdNFe
        End Get
        Set(ByVal value As String)
            _QtdNFe = value
        End Set
    End Property
    Public Property CIOT() As String
        Get
            Return _CIOT
        End Get
        Set(ByVal value As String)
            _CIOT = value
        End Set
    End Property
    Public Property ValePedRespCNPJ() As String
        Get
            Return _ValePedRespCNPJ
        End Get
        Set(ByVal value As String)
            _ValePedRespCNPJ = value
        End Set
    End Property
    Public Property ValePedFornCNPJ() As String
        Get
            Return _ValePedFornCNPJ
        End Get
        Set(ByVal value As String)
            _ValePedFornCNPJ = value
        End Set
    End Property
    Public Property ValePedComprovante() As String
        Get
            Return _ValePedComprovante
        End Get
        Set(ByVal value As String)
            _ValePedComprovante = value
        End Set
    End Property
    ''' <summary>
    ''' Like every other property, this one stores the value exactly as given, without checks.
    ''' </summary>
    Public Property UFCarregamento() As String
        Get
            Return _UFCarregamento
        End Get
        Set(ByVal value As String)
            _UFCarregamento = value
        End Set
    End Property
End Class

End Namespace
