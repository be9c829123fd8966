' Groups nine values behind COM-visible Overridable properties, populated by setters after the
' parameterless constructor or all at once by the nine-argument constructor. A per-instance
' column-name object is created on first request. All fields are non-nullable value types or
' strings, so reads never throw; an unset value simply yields its type's default.
Option Explicit On
Option Strict On

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ParametroCobCertificadoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Protected fields let a subclass change values without passing through the property setters.
    ''' </summary>
    Protected _Codigo_pcc As Int32
    Protected _EmprPcb_pcc As Int16
    Protected _NumPcb_pcc As Int32
    ''' <summary>
    ''' A DataValidade_pcc that was never assigned reads as DateTime.MinValue, which compares
    ''' earlier than any real date.
    ''' </summary>
    Protected _DataValidade_pcc As DateTime
    Protected _Certificado_pcc As String
    ''' <summary>
    ''' Certificado_pcc and Senha_pcc are held as ordinary strings exactly as passed; nothing in
    ''' this class transforms or checks them.
    ''' </summary>
    Protected _Senha_pcc As String
    ''' <summary>
    ''' Tipo_pcc is a Byte, so only 0..255 fit. With Option Strict On an Integer needs CByte, which
    ''' throws OverflowException above 255.
    ''' </summary>
    Protected _Tipo_pcc As Byte
    Protected _DataCad_pcc As DateTime
    Protected _UsrCad_pcc As String


    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Arguments are stored in parameter order through the properties. An override in a derived
    ''' class therefore sees them one at a time, with later fields still at their defaults while the
    ''' earlier setters run.
    ''' </summary>
    Public Sub New(ByVal [Codigo_pcc] As Int32, ByVal [EmprPcb_pcc] As Int16, ByVal [NumPcb_pcc] As Int32, ByVal [DataValidade_pcc] As DateTime, ByVal [Certificado_pcc] As String, ByVal [Senha_pcc] As String, ByVal [Tipo_pcc] As Byte, ByVal [DataCad_pcc] As DateTime, ByVal [UsrCad_pcc] As String)
        MyBase.New()
        Me.Codigo_pcc = [Codigo_pcc]
        Me.EmprPcb_pcc = [EmprPcb_pcc]
        Me.NumPcb_pcc = [NumPcb_pcc]
        Me.DataValidade_pcc = [DataValidade_pcc]
        Me.Certificado_pcc = [Certificado_pcc]
        Me.Senha_pcc = [Senha_pcc]
        Me.Tipo_pcc = [Tipo_pcc]
        Me.DataCad_pcc = [DataCad_pcc]
        Me.UsrCad_pcc = [UsrCad_pcc]
    End Sub

    Public Overridable Property Codigo_pcc() As Int32
        Get
            Return Me._Codigo_pcc
        End Get
        Set(ByVal Value As Int32)
            Me._Codigo_pcc = Value
        End Set
    End Property

    Public Overridable Property EmprPcb_pcc() As Int16
        Get
            Return Me._EmprPcb_pcc
        End Get
        Set(ByVal Value As Int16)
            Me._EmprPcb_pcc = Value
        End Set
    End Property

    Public Overridable Property NumPcb_pcc() As Int32
        Get
            Return Me._NumPcb_pcc
        End Get
        Set(ByVal Value As Int32)
            Me._NumPcb_pcc = Value
        End Set
    End Property

    Public Overridable Property DataValidade_pcc() As DateTime
        Get
            Return Me._DataValidade_pcc
        End Get
        Set(ByVal Value As DateTime)
            Me._DataValidade_pcc = Value
        End Set
    End Property

    Public Overridable Property Certificado_pcc() As String
        Get
            Return Me._Certificado_pcc
        End Get
        Set(ByVal Value As String)
            Me._Certificado_pcc = Value
        End Set
    End Property

    Public Overridable Property Senha_pcc() As String
        Get
            Return Me._Senha_pcc
        End Get
        Set(ByVal Value As String)
            Me._Senha_pcc = Value
        End Set
    End Property

    Public Overridable Property Tipo_pcc() As Byte
        Get
            Return Me._Tipo_pcc
        End Get
        Set(ByVal Value As Byte)
            Me._Tipo_pcc = Value
        End Set
    End Property

    Public Overridable Property DataCad_pcc() As DateTime
        Get
            Return Me._DataCad_pcc
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_pcc = Value
        End Set
    End Property

    Public Overridable Property UsrCad_pcc() As String
        Get
            Return Me._UsrCad_pcc
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_pcc = Value
        End Set
    End Property

    Private _columnNames As _ParametroCobCertificado.ParametroCobCertificadoColumnNames

    ''' <summary>
    ''' Lazily creates the column-name object once per instance; repeated calls return the same
    ''' reference.
    ''' </summary>
    Public Function ColumnNames() As _ParametroCobCertificado.ParametroCobCertificadoColumnNames
        If _columnNames Is Nothing Then
            Me._columnNames = New _ParametroCobCertificado.ParametroCobCertificadoColumnNames
        End If
        Return Me._columnNames
    End Function

End Class
