' Carries one record of twenty-three values behind overridable pass-through properties with no
' validation. Three fields, the two dates and CodigoCedente_mce, are Nullable while their
' properties are not. Their getters unwrap with .Value and throw InvalidOperationException if
' nothing has been assigned, whereas every other field reads as its type's default. The full
' constructor assigns all twenty-three through the properties, so an instance built with it never
' throws on those three getters; one built with the parameterless constructor does until each is
' set. ColumnNames lazily creates and caches one _MapaConfigEmpreendimento column-name object per
' instance.
Imports Talledex.UAU.DAL
Imports System
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MapaConfigEmpreendimentoInfo
    Inherits Info
    Protected _Num_mce As Int64
    Protected _NumMapa_mce As Int32
    Protected _CnsCartorio_mce As String
    Protected _NumMatriculaImob_mce As String
    ''' <summary>
    ''' CodUso_mce, TipoImplantacao_mce, RegistroIncorporacao_mce, PatrimonioAfetacao_mce and
    ''' Ambiente_mce are Byte, so they are limited to 0 through 255 and read as 0 on a fresh
    ''' instance.
    ''' </summary>
    Protected _CodUso_mce As Byte
    Protected _TipoImplantacao_mce As Byte
    Protected _RegistroIncorporacao_mce As Byte
    Protected _AverbacaoRegistro_mce As String
    ''' <summary>
    ''' Nothing means unset here, and in that state the DataRegistro_mce getter throws rather than
    ''' returning DateTime.MinValue.
    ''' </summary>
    Protected _DataRegistro_mce As DateTime?
    Protected _UrlLocalizacao_mce As String
    Protected _UrlSiteEmpreendimento_mce As String
    Protected _DescEmpreendimento_mce As String
    Protected _PatrimonioAfetacao_mce As Byte
    Protected _Averbacao_mce As String
    Protected _DataConstPatAfetacao_mce As DateTime?
    Protected _EmpresaPcb_mce As Int16
    Protected _NumPcb_mce As Int32
    ''' <summary>
    ''' Username_mce and Password_mce are ordinary strings with no processing here: the getter
    ''' returns exactly what was assigned.
    ''' </summary>
    Protected _Username_mce As String
    Protected _Password_mce As String
    Protected _DomicilioDifJustificativa_mce As String
    Protected _Ambiente_mce As Byte
    ''' <summary>
    ''' Declared as Integer while its property and constructor parameter use Int32; in VB these are
    ''' the same type, so no conversion happens.
    ''' </summary>
    Protected _TotalQuadraTorre_mce As Integer
    ''' <summary>
    ''' CodigoCedente_mce is the only nullable number. Like the two dates, it throws on read until
    ''' it has been set.
    ''' </summary>
    Protected _CodigoCedente_mce As Int32?
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Every parameter is non-nullable, so all three nullable fields always end up with a value.
    ''' For instance, passing Nothing for DataRegistro_mce stores DateTime.MinValue (0001-01-01),
    ''' and the getter then returns that instead of throwing.
    ''' </summary>
    Public Sub New(ByVal Num_mce As Int64, ByVal NumMapa_mce As Int32, ByVal CnsCartorio_mce As String, ByVal NumMatriculaImob_mce As String, ByVal CodUso_mce As Byte, ByVal TipoImplantacao_mce As Byte, ByVal RegistroIncorporacao_mce As Byte, ByVal AverbacaoRegistro_mce As String, ByVal DataRegistro_mce As System.DateTime, ByVal UrlLocalizacao_mce As String, ByVal UrlSiteEmpreendimento_mce As String, ByVal DescEmpreendimento_mce As String, ByVal PatrimonioAfetacao_mce As Byte, ByVal Averbacao_mce As String, ByVal DataConstPatAfetacao_mce As System.DateTime, ByVal EmpresaPcb_mce As Int16, ByVal NumPcb_mce As Int32, ByVal Username_mce As String, ByVal Password_mce As String, ByVal DomicilioDifJustificativa_mce As String, ByVal Ambiente_mce As Byte, ByVal TotalQuadraTorre_mce As Int32, ByVal CodigoCedente_mce As Int32)
        MyBase.New()
        ' Assignment goes through the Overridable properties, so a derived class's setter runs
        ' during this constructor, before the derived constructor body.
        Me.Num_mce = Num_mce
        Me.NumMapa_mce = NumMapa_mce
        Me.CnsCartorio_mce = CnsCartorio_mce
        Me.NumMatriculaImob_mce = NumMatriculaImob_mce
        Me.CodUso_mce = CodUso_mce
        Me.TipoImplantacao_mce = TipoImplantacao_mce
        Me.RegistroIncorporacao_mce = RegistroIncorporacao_mce
        Me.AverbacaoRegistro_mce = AverbacaoRegistro_mce
        Me.DataRegistro_mce = DataRegistro_mce
        Me.UrlLocalizacao_mce = UrlLocalizacao_mce
        Me.UrlSiteEmpreendimento_mce = UrlSiteEmpreendimento_mce
        Me.DescEmpreendimento_mce = DescEmpreendimento_mce
        Me.PatrimonioAfetacao_mce = PatrimonioAfetacao_mce
        Me.Averbacao_mce = Averbacao_mce
        Me.DataConstPatAfetacao_mce = DataConstPatAfetacao_mce
        Me.EmpresaPcb_mce = EmpresaPcb_mce
        Me.NumPcb_mce = NumPcb_mce
        Me.Username_mce = Username_mce
        Me.Password_mce = Password_mce
        Me.DomicilioDifJustificativa_mce = DomicilioDifJustificativa_mce
        Me.Ambiente_mce = Ambiente_mce
        Me.TotalQuadraTorre_mce = TotalQuadraTorre_mce
        Me.CodigoCedente_mce = CodigoCedente_mce
    End Sub
    Public Overridable Property Num_mce() As Int64
        Get
            Return _Num_mce
        End Get
        Set(ByVal Value As Int64)
            _Num_mce = Value
        End Set
    End Property
    Public Overridable Property NumMapa_mce() As Int32
        Get
            Return _NumMapa_mce
        End Get
        Set(ByVal Value As Int32)
            _NumMapa_mce = Value
        End Set
    End Property
    Public Overridable Property CnsCartorio_mce() As String
        Get
            Return _CnsCartorio_mce
        End Get
        Set(ByVal Value As String)
            _CnsCartorio_mce = Value
        End Set
    End Property
    Public Overridable Property NumMatriculaImob_mce() As String
        Get
            Return _NumMatriculaImob_mce
        End Get
        Set(ByVal Value As String)
            _NumMatriculaImob_mce = Value
        End Set
    End Property
    Public Overridable Property CodUso_mce() As Byte
        Get
            Return _CodUso_mce
        End Get
        Set(ByVal Value As Byte)
            _CodUso_mce = Value
        End Set
    End Property
    Public Overridable Property TipoImplantacao_mce() As Byte
        Get
            Return _TipoImplantacao_mce
        End Get
        Set(ByVal Value As Byte)
            _TipoImplantacao_mce = Value
        End Set
    End Property
    Public Overridable Property RegistroIncorporacao_mce() As Byte
        Get
            Return _RegistroIncorporacao_mce
        End Get
        Set(ByVal Value As Byte)
            _RegistroIncorporacao_mce = Value
        End Set
    End Property
    Public Overridable Property AverbacaoRegistro_mce() As String
        Get
            Return _AverbacaoRegistro_mce
        End Get
        Set(ByVal Value As String)
            _AverbacaoRegistro_mce = Value
        End Set
    End Property
    Public Overridable Property DataRegistro_mce() As DateTime
        Get
            ' Throws InvalidOperationException while _DataRegistro_mce is Nothing.
            Return _DataRegistro_mce.Value
        End Get
        Set(ByVal Value As DateTime)
            ' The DateTime widens to DateTime? here. After any set, including DateTime.MinValue,
            ' the value counts as present.
            _DataRegistro_mce = Value
        End Set
    End Property
    Public Overridable Property UrlLocalizacao_mce() As String
        Get
            Return _UrlLocalizacao_mce
        End Get
        Set(ByVal Value As String)
            _UrlLocalizacao_mce = Value
        End Set
    End Property
    Public Overridable Property UrlSiteEmpreendimento_mce() As String
        Get
            Return _UrlSiteEmpreendimento_mce
        End Get
        Set(ByVal Value As String)
            _UrlSiteEmpreendimento_mce = Value
        End Set
    End Property
    Public Overridable Property DescEmpreendimento_mce() As String
        Get
            Return _DescEmpreendimento_mce
        End Get
        Set(ByVal Value As String)
            _DescEmpreendimento_mce = Value
        End Set
    End Property
    Public Overridable Property PatrimonioAfetacao_mce() As Byte
        Get
            Return _PatrimonioAfetacao_mce
        End Get
        Set(ByVal Value As Byte)
            _PatrimonioAfetacao_mce = Value
        End Set
    End Property
    Public Overridable Property Averbacao_mce() As String
        Get
            Return _Averbacao_mce
        End Get
        Set(ByVal Value As String)
            _Averbacao_mce = Value
        End Set
    End Property
    Public Overridable Property DataConstPatAfetacao_mce() As DateTime
        Get
            ' Follows the same rule as DataRegistro_mce: it throws until DataConstPatAfetacao_mce
            ' has been assigned.
            Return _DataConstPatAfetacao_mce.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataConstPatAfetacao_mce = Value
        End Set
    End Property
    Public Overridable Property EmpresaPcb_mce() As Int16
        Get
            Return _EmpresaPcb_mce
        End Get
        Set(ByVal Value As Int16)
            _EmpresaPcb_mce = Value
        End Set
    End Property
    Public Overridable Property NumPcb_mce() As Int32
        Get
            Return _NumPcb_mce
        End Get
        Set(ByVal Value As Int32)
            _NumPcb_mce = Value
        End Set
    End Property
    Public Overridable Property Username_mce() As String
        Get
            Return _Username_mce
        End Get
        Set(ByVal Value As String)
            _Username_mce = Value
        End Set
    End Property
    Public Overridable Property Password_mce() As String
        Get
            Return _Password_mce
        End Get
        Set(ByVal Value As String)
            _Password_mce = Value
        End Set
    End Property
    Public Overridable Property DomicilioDifJustificativa_mce() As String
        Get
            Return _DomicilioDifJustificativa_mce
        End Get
        Set(ByVal Value As String)
            _DomicilioDifJustificativa_mce = Value
        End Set
    End Property
    Public Overridable Property Ambiente_mce() As Byte
        Get
            Return _Ambiente_mce
        End Get
        Set(ByVal Value As Byte)
            _Ambiente_mce = Value
        End Set
    End Property
    Public Overridable Property TotalQuadraTorre_mce() As Int32
        Get
            Return _TotalQuadraTorre_mce
        End Get
        Set(ByVal Value As Int32)
            _TotalQuadraTorre_mce = Value
        End Set
    End Property
    Public Overridable Property CodigoCedente_mce() As Int32
        Get
            ' Returns the stored Int32, or throws if CodigoCedente_mce was never assigned. A
            ' stored 0 is a real value, not an unset one.
            Return _CodigoCedente_mce.Value
        End Get
        Set(ByVal Value As Int32)
            _CodigoCedente_mce = Value
        End Set
    End Property
    Private _columnNames As _MapaConfigEmpreendimento.MapaConfigEmpreendimentoColumnNames
    Public Shadows Function ColumnNames() As _MapaConfigEmpreendimento.MapaConfigEmpreendimentoColumnNames
        ' Built on the first call and reused by every later call on the same instance.
        If _columnNames Is Nothing Then _columnNames = New _MapaConfigEmpreendimento.MapaConfigEmpreendimentoColumnNames
        Return _columnNames
    End Function
End Class
