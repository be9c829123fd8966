' Carries the values of one record of the _ppt fields as overridable properties, set singly or all
' at once by the full constructor. Unlike the other classes here, its backing fields are
' Protected. A derived class can therefore test a Nullable field's HasValue or reset it to
' Nothing, which the public properties cannot do. DataNasc_ppt, CodPesRespons_ppt, CodPes_ppt,
' Anexos_ppt, CodDvg_ppt, NumLca_ppt and BloqueioLgpd_ppt are Nullable-backed and throw on read
' until set. ColumnNames returns a DAL column-name mapping object built once per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProspectInfo
    Inherits Info

    ''' <summary>
    ''' Leaves the seven Nullable fields empty, so reading any of their properties before assignment
    ''' throws InvalidOperationException; Num_ppt, NumCcm_ppt and Tipo_ppt read as 0, and
    ''' DataCad_ppt reads as DateTime.MinValue.
    ''' </summary>
    Public Sub New()
    End Sub

#Region " Construtor "

#Region " Construtor " 
    ''' <summary>
    ''' Sets all sixteen fields; since the Nullable-backed parameters are plain types, a 0 or
    ''' DateTime.MinValue passed here is stored as a real value, not as "unset".
    ''' </summary>
    Sub New( _
    ByVal Num_ppt As System.Int32, _
    ByVal Nome_ppt As System.String, _
    ByVal Tipo_ppt As System.Byte, _
    ByVal CPF_ppt As System.String, _
    ByVal DataCad_ppt As System.DateTime, _
    ByVal UsrCad_ppt As System.String, _
    ByVal DataNasc_ppt As System.DateTime, _
    ByVal Email_ppt As System.String, _
    ByVal NumCcm_ppt As System.Int32, _
    ByVal CodPesRespons_ppt As System.Int32, _
    ByVal CodPes_ppt As System.Int32, _
    ByVal Contato_ppt As System.String, _
    ByVal Anexos_ppt As System.Byte, _
    ByVal CodDvg_ppt As System.Int16, _
    ByVal NumLca_ppt As System.Int16, _
    ByVal BloqueioLgpd_ppt As System.Int32)
        ' Each assignment goes through the Overridable property, so a derived override sees these
        ' values while the base constructor is still running.
        Me.Num_ppt = Num_ppt
        Me.Nome_ppt = Nome_ppt
        Me.Tipo_ppt = Tipo_ppt
        Me.CPF_ppt = CPF_ppt
        Me.DataCad_ppt = DataCad_ppt
        Me.UsrCad_ppt = UsrCad_ppt
        Me.DataNasc_ppt = DataNasc_ppt
        Me.Email_ppt = Email_ppt
        Me.NumCcm_ppt = NumCcm_ppt
        Me.CodPesRespons_ppt = CodPesRespons_ppt
        Me.CodPes_ppt = CodPes_ppt
        Me.Contato_ppt = Contato_ppt
        Me.Anexos_ppt = Anexos_ppt
        Me.CodDvg_ppt = CodDvg_ppt
        Me.NumLca_ppt = NumLca_ppt
        Me.BloqueioLgpd_ppt = BloqueioLgpd_ppt
    End Sub
#End Region

#End Region

#Region " Propriedades "

    ''' <summary>
    ''' Protected rather than Private: derived classes may write this field directly, bypassing any
    ''' override of the Num_ppt setter.
    ''' </summary>
    Protected _Num_ppt As System.Int32
#Region " Código "
    Public Overridable Property Num_ppt() As System.Int32
        Get
            Return _Num_ppt
        End Get
        Set(ByVal Value As System.Int32)
            _Num_ppt = Value
        End Set
    End Property
#End Region

    Protected _Nome_ppt As System.String
#Region " Nome "
    Public Overridable Property Nome_ppt() As System.String
        Get
            Return _Nome_ppt
        End Get
        Set(ByVal Value As System.String)
            _Nome_ppt = Value
        End Set
    End Property
#End Region

    Protected _Tipo_ppt As System.Byte
#Region " Tipo "
    Public Overridable Property Tipo_ppt() As System.Byte
        Get
            Return _Tipo_ppt
        End Get
        Set(ByVal Value As System.Byte)
            _Tipo_ppt = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Stored as given; no format or check-digit validation is done here.
    ''' </summary>
    Protected _CPF_ppt As System.String
#Region " CPF/CNPJ "
    Public Overridable Property CPF_ppt() As System.String
        Get
            Return _CPF_ppt
        End Get
        Set(ByVal Value As System.String)
            _CPF_ppt = Value
        End Set
    End Property
#End Region

    Protected _DataCad_ppt As System.DateTime
#Region " Data do Cadastro "
    Public Overridable Property DataCad_ppt() As System.DateTime
        Get
            Return _DataCad_ppt
        End Get
        Set(ByVal Value As System.DateTime)
            _DataCad_ppt = Value
        End Set
    End Property
#End Region

    Protected _UsrCad_ppt As System.String
#Region " Usuário de Cadastro "
    Public Overridable Property UsrCad_ppt() As System.String
        Get
            Return _UsrCad_ppt
        End Get
        Set(ByVal Value As System.String)
            _UsrCad_ppt = Value
        End Set
    End Property
#End Region

    Protected _DataNasc_ppt As System.Nullable(Of System.DateTime)
#Region " Data de Nascimento "
    Public Overridable Property DataNasc_ppt() As System.DateTime
        Get
            ' Throws InvalidOperationException when no birth date has been set; a derived class
            ' can test _DataNasc_ppt.HasValue first to avoid that.
            Return _DataNasc_ppt.Value
        End Get
        Set(ByVal Value As System.DateTime)
            _DataNasc_ppt = Value
        End Set
    End Property
#End Region

    Protected _Email_ppt As System.String
#Region " Email  "
    Public Overridable Property Email_ppt() As System.String
        Get
            Return _Email_ppt
        End Get
        Set(ByVal Value As System.String)
            _Email_ppt = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Plain Int32: unset reads as 0, not an exception.
    ''' </summary>
    Protected _NumCcm_ppt As System.Int32
#Region " Código Contas à Receber "
    Public Overridable Property NumCcm_ppt() As System.Int32
        Get
            Return _NumCcm_ppt
        End Get
        Set(ByVal Value As System.Int32)
            _NumCcm_ppt = Value
        End Set
    End Property
#End Region

    Protected _CodPesRespons_ppt As System.Nullable(Of System.Int32)
#Region " Cod. Pessoa Responsável "
    Public Overridable Property CodPesRespons_ppt() As System.Int32
        Get
            ' Throws until assigned, like every other Nullable-backed getter in this class.
            Return _CodPesRespons_ppt.Value
        End Get
        Set(ByVal Value As System.Int32)
            _CodPesRespons_ppt = Value
        End Set
    End Property
#End Region

    Protected _CodPes_ppt As System.Nullable(Of System.Int32)
#Region " Cod. Pessoa de Contato "
    Public Overridable Property CodPes_ppt() As System.Int32
        Get
            Return _CodPes_ppt.Value
        End Get
        Set(ByVal Value As System.Int32)
            _CodPes_ppt = Value
        End Set
    End Property
#End Region

    Protected _Contato_ppt As System.String
#Region " Pessoa de Contato "
    Public Overridable Property Contato_ppt() As System.String
        Get
            Return _Contato_ppt
        End Get
        Set(ByVal Value As System.String)
            _Contato_ppt = Value
        End Set
    End Property
#End Region

    Protected _Anexos_ppt As System.Nullable(Of System.Byte)
#Region " Anexos "
    Public Overridable Property Anexos_ppt() As System.Byte
        Get
            ' Returns the stored byte as is; any value from 0 to 255 is accepted by the setter.
            Return _Anexos_ppt.Value
        End Get
        Set(ByVal Value As System.Byte)
            _Anexos_ppt = Value
        End Set
    End Property
#End Region

    Protected _CodDvg_ppt As System.Nullable(Of System.Int16)
#Region " Divergência "
    Public Overridable Property CodDvg_ppt() As System.Int16
        Get
            Return _CodDvg_ppt.Value
        End Get
        Set(ByVal Value As System.Int16)
            _CodDvg_ppt = Value
        End Set
    End Property
#End Region

    Protected _NumLca_ppt As System.Nullable(Of System.Int16)
#Region " Local de Atendimento "
    Public Overridable Property NumLca_ppt() As System.Int16
        Get
            Return _NumLca_ppt.Value
        End Get
        Set(ByVal Value As System.Int16)
            _NumLca_ppt = Value
        End Set
    End Property
#End Region

    Protected _BloqueioLgpd_ppt As System.Nullable(Of System.Int32)
#Region " Bloqueio Lei Geral de Proteção de Dados "
    Public Overridable Property BloqueioLgpd_ppt() As System.Int32
        Get
            ' Exposed as Int32 although held as Nullable; throws until assigned, so the
            ' empty-constructor state cannot be read through this property.
            Return _BloqueioLgpd_ppt.Value
        End Get
        Set(ByVal Value As System.Int32)
            _BloqueioLgpd_ppt = Value
        End Set
    End Property
#End Region

#End Region

#Region " Mapeamento dos ColumnNames "

    ''' <summary>
    ''' The Static local is per instance in this non-Shared method: the first call on an instance
    ''' creates the mapping object, and later calls return that same reference.
    ''' </summary>
    Public Function ColumnNames() As _Prospect.ProspectColumnNames
        Static CN As _Prospect.ProspectColumnNames
        If CN Is Nothing Then CN = New _Prospect.ProspectColumnNames
        Return CN
    End Function

#End Region

End Class
