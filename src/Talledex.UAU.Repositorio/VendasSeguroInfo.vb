' Carries one record as a property bag with the shape of VendasSeguroHistInfo minus its
' NumVhist_vsegh field. Values come in through the full constructor or the Overridable setters and
' leave through the getters unchanged. No field is Nullable, so an object made with the
' parameterless constructor reads as zeros, False, DateTime.MinValue and Nothing rather than
' failing. ColumnNames returns a column-name object built on its first call and cached on the
' instance.
Imports Talledex.UAU.DAL

''' <summary>
''' With AutoDual, the public members form a COM dual interface, so member changes alter the
''' interface that early-bound COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendasSeguroInfo
    Inherits Info

#Region " Variables "

    Private _Empresa_vseg As System.Int16
    Private _Obra_vseg As System.String
    Private _NumVend_vseg As System.Int32
    Private _Tipo_vseg As System.Byte
    Private _PorTaxa_vseg As System.Boolean
    ''' <summary>
    ''' Double, so amounts are binary floating point; for example, 0.1 + 0.2 stored here is
    ''' 0.30000000000000004, not 0.3.
    ''' </summary>
    Private _Valor_vseg As System.Double
    Private _UsrCad_vseg As System.String
    Private _DataCad_vseg As System.DateTime
    Private _Cap_vseg As System.String

#End Region

#Region " Constructors "

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Parameter order puts UsrCad_vseg before DataCad_vseg, while VinculoAdiantamentoComissaoInfo
    ''' takes the same pair the other way round, so check the order when copying calls between them.
    ''' </summary>
    Public Sub New(
                    ByVal Empresa_vseg As System.Int16, _
                    ByVal Obra_vseg As System.String, _
                    ByVal NumVend_vseg As System.Int32, _
                    ByVal Tipo_vseg As System.Byte, _
                    ByVal PorTaxa_vseg As System.Boolean, _
                    ByVal Valor_vseg As System.Double, _
                    ByVal UsrCad_vseg As System.String, _
                    ByVal DataCad_vseg As System.DateTime, _
                    ByVal Cap_vseg As System.String _
                    )

        ' Assigns through the Overridable properties, so derived overrides run during
        ' construction, before the derived constructor body.
        Me.Empresa_vseg = Empresa_vseg
        Me.Obra_vseg = Obra_vseg
        Me.NumVend_vseg = NumVend_vseg
        Me.Tipo_vseg = Tipo_vseg
        Me.PorTaxa_vseg = PorTaxa_vseg
        Me.Valor_vseg = Valor_vseg
        Me.UsrCad_vseg = UsrCad_vseg
        Me.DataCad_vseg = DataCad_vseg
        Me.Cap_vseg = Cap_vseg
    End Sub

#End Region

#Region " Public Properties "

    Public Overridable Property Empresa_vseg() As System.Int16
        Get
            Return _Empresa_vseg
        End Get
        Set(ByVal Value As System.Int16)
            _Empresa_vseg = Value
        End Set
    End Property

    Public Overridable Property Obra_vseg() As System.String
        Get
            Return _Obra_vseg
        End Get
        Set(ByVal Value As System.String)
            _Obra_vseg = Value
        End Set
    End Property

    Public Overridable Property NumVend_vseg() As System.Int32
        Get
            Return _NumVend_vseg
        End Get
        Set(ByVal Value As System.Int32)
            _NumVend_vseg = Value
        End Set
    End Property

    Public Overridable Property Tipo_vseg() As System.Byte
        Get
            Return _Tipo_vseg
        End Get
        Set(ByVal Value As System.Byte)
            _Tipo_vseg = Value
        End Set
    End Property

    Public Overridable Property PorTaxa_vseg() As System.Boolean
        Get
            Return _PorTaxa_vseg
        End Get
        Set(ByVal Value As System.Boolean)
            _PorTaxa_vseg = Value
        End Set
    End Property

    Public Overridable Property Valor_vseg() As System.Double
        Get
            Return _Valor_vseg
        End Get
        Set(ByVal Value As System.Double)
            _Valor_vseg = Value
        End Set
    End Property

    Public Overridable Property UsrCad_vseg() As System.String
        Get
            Return _UsrCad_vseg
        End Get
        Set(ByVal Value As System.String)
            _UsrCad_vseg = Value
        End Set
    End Property

    Public Overridable Property DataCad_vseg() As System.DateTime
        Get
            Return _DataCad_vseg
        End Get
        Set(ByVal Value As System.DateTime)
            _DataCad_vseg = Value
        End Set
    End Property

    Public Overridable Property Cap_vseg() As System.String
        Get
            Return _Cap_vseg
        End Get
        Set(ByVal Value As System.String)
            _Cap_vseg = Value
        End Set
    End Property

#End Region

#Region " Column Names "

    Private _ColumnNames As _VendasSeguro.VendasSeguroColumnNames

    ''' <summary>
    ''' Creates the column-name object once per instance and returns the cached one from then on.
    ''' </summary>
    Public Function ColumnNames() As _VendasSeguro.VendasSeguroColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _VendasSeguro.VendasSeguroColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
