' Holds the inputs for one batch submission as plain fields behind read-write properties. No
' setter validates, converts or trims, so Nothing, empty strings, zero and out-of-range numbers
' pass through, and a getter returns exactly what was last stored. Each property has its own
' backing field, so assignments are independent and can happen in any order. Nothing here links
' CertificadoNome or CertificadoPin to the Certificado object or loads one from the others.
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography.X509Certificates

Namespace EFDREINF.Estrutura.Utilitarios
    ''' <summary>
    ''' Settings for sending one batch, shared with COM callers. Clone is hidden from COM.
    ''' </summary>
    <ComClass>
    Public Class ParametrosEnvioLote

#Region "Atributos"

        ''' <summary>
        ''' Numeric fields start at 0 and strings at Nothing until set, so an unset CodigoLote or
        ''' Empresa reads as 0 rather than failing.
        ''' </summary>
        Private _CodigoLote As Integer
        Private _Empresa As Integer
        Private _Obra As String
        Private _VersaoUAU As String
        Private _TipoAmbiente As Integer
        Private _Usuario As String
        ''' <summary>
        ''' CertificadoNome and CertificadoPin are plain values here. The certificate object itself
        ''' is kept separately in Certificado.
        ''' </summary>
        Private _CertificadoNome As String
        ''' <summary>
        ''' Held as an ordinary String and returned unchanged by its getter.
        ''' </summary>
        Private _CertificadoPin As String
        Private _LocalArquivo As String
        ''' <summary>
        ''' GravarArquivo and LocalArquivo are not checked against each other, so GravarArquivo can
        ''' be True while LocalArquivo is still Nothing.
        ''' </summary>
        Private _GravarArquivo As Boolean

        ''' <summary>
        ''' Booleans start as False until assigned.
        ''' </summary>
        Private _EnvioLote As Boolean
        ''' <summary>
        ''' Kept exactly as given, so any dots, slashes or hyphens stay in the stored value.
        ''' </summary>
        Private _CnpjTransmissor As String
        ''' <summary>
        ''' Only the reference is stored. The setter neither copies the certificate nor disposes the
        ''' one it replaces.
        ''' </summary>
        Private _Certificado As X509Certificate2

#End Region

#Region "Propriedades"

        Public Property CodigoLote() As Integer
            Get
                Return _CodigoLote
            End Get
            Set(value As Integer)
                _CodigoLote = value
            End Set
        End Property

        Public Property Empresa() As Integer
            Get
                Return _Empresa
            End Get
            Set(value As Integer)
                _Empresa = value
            End Set
        End Property

        Public Property Obra() As String
            Get
                Return _Obra
            End Get
            Set(value As String)
                _Obra = value
            End Set
        End Property

        Public Property VersaoUAU() As String
            Get
                Return _VersaoUAU
            End Get
            Set(value As String)
                _VersaoUAU = value
            End Set
        End Property

        ''' <summary>
        ''' Any Integer is accepted here, including 0 when never set. No range is enforced.
        ''' </summary>
        Public Property TipoAmbiente() As Integer
            Get
                Return _TipoAmbiente
            End Get
            Set(value As Integer)
                _TipoAmbiente = value
            End Set
        End Property

        Public Property Usuario() As String
            Get
                Return _Usuario
            End Get
            Set(value As String)
                _Usuario = value
            End Set
        End Property

        Public Property CertificadoNome() As String
            Get
                Return _CertificadoNome
            End Get
            Set(value As String)
                _CertificadoNome = value
            End Set
        End Property

        Public Property CertificadoPin() As String
            Get
                Return _CertificadoPin
            End Get
            Set(value As String)
                _CertificadoPin = value
            End Set
        End Property

        Public Property LocalArquivo() As String
            Get
                Return _LocalArquivo
            End Get
            Set(value As String)
                _LocalArquivo = value
            End Set
        End Property

        Public Property GravarArquivo() As Boolean
            Get
                Return _GravarArquivo
            End Get
            Set(value As Boolean)
                _GravarArquivo = value
            End Set
        End Property

        Public Property EnvioLote() As Boolean
            Get
                Return _EnvioLote
            End Get
            Set(value As Boolean)
                _EnvioLote = value
            End Set
        End Property

        Public Property CnpjTransmissor() As String
            Get
                Return _CnpjTransmissor
            End Get
            Set(value As String)
                _CnpjTransmissor = value
            End Set
        End Property

        ''' <summary>
        ''' The getter hands back the stored instance itself, so disposing or changing it through
        ''' the returned value affects this object too.
        ''' </summary>
        Public Property Certificado() As X509Certificate2
            Get
                Return _Certificado
            End Get
            Set(value As X509Certificate2)
                ' Assigning Nothing clears the certificate. CertificadoNome and CertificadoPin
                ' keep their values.
                _Certificado = value
            End Set
        End Property

        ''' <summary>
        ''' Clone is a shallow copy. Both copies refer to the same X509Certificate2 instance, so
        ''' disposing or changing it through one affects the other. Reassigning a property on one
        ''' copy does not affect the other.
        ''' </summary>
        <ComVisible(False)>
        Public ReadOnly Property Clone As ParametrosEnvioLote
            Get
                ' MemberwiseClone copies the fields only, not the objects they point to.
                Return DirectCast(Me.MemberwiseClone(), ParametrosEnvioLote)
            End Get
        End Property

#End Region
    End Class
End Namespace
