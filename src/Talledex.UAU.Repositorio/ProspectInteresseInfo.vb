' Carries the values of one record of the _ppi fields as overridable properties, set singly or
' through the full constructor. Only Num_ppi, NumPpt_ppi and the three string fields use plain
' backing fields. Every price, date, byte and quantity field is Nullable-backed, so its getter
' throws until assigned. No rule ties PrecoIni_ppi to PrecoFim_ppi or limits the quantities;
' values are stored as given. ColumnNames returns a DAL column-name mapping object built on first
' use and reused by the same instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProspectInteresseInfo
    Inherits Info

    Public Sub New()
    End Sub

#Region " Construtor "

#Region " Construtor " 
    ''' <summary>
    ''' Sets all fifteen fields, so after this constructor every Nullable-backed property has a
    ''' value and none of the getters throws.
    ''' </summary>
    Sub New( _
    ByVal Num_ppi As System.Int32, _
    ByVal NumPpt_ppi As System.Int32, _
    ByVal PrecoIni_ppi As System.Double, _
    ByVal PrecoFim_ppi As System.Double, _
    ByVal TipoImovel_ppi As System.Byte, _
    ByVal UsrCad_ppi As System.String, _
    ByVal DataCad_ppi As System.DateTime, _
    ByVal Anexos_ppi As System.Byte, _
    ByVal Obs_ppi As System.String, _
    ByVal UsrAltStatus_ppi As System.String, _
    ByVal DataAltStatus_ppi As System.DateTime, _
    ByVal Status_ppi As System.Byte, _
    ByVal QtdeQuarto_ppi As System.Int16, _
    ByVal QtdeSuite_ppi As System.Int16, _
    ByVal QtdeGaragem_ppi As System.Int16)
        ' Goes through the Overridable properties, so derived overrides of these setters run
        ' during base construction.
        Me.Num_ppi = Num_ppi
        Me.NumPpt_ppi = NumPpt_ppi
        Me.PrecoIni_ppi = PrecoIni_ppi
        Me.PrecoFim_ppi = PrecoFim_ppi
        Me.TipoImovel_ppi = TipoImovel_ppi
        Me.UsrCad_ppi = UsrCad_ppi
        Me.DataCad_ppi = DataCad_ppi
        Me.Anexos_ppi = Anexos_ppi
        Me.Obs_ppi = Obs_ppi
        Me.UsrAltStatus_ppi = UsrAltStatus_ppi
        Me.DataAltStatus_ppi = DataAltStatus_ppi
        Me.Status_ppi = Status_ppi
        Me.QtdeQuarto_ppi = QtdeQuarto_ppi
        Me.QtdeSuite_ppi = QtdeSuite_ppi
        Me.QtdeGaragem_ppi = QtdeGaragem_ppi
    End Sub
#End Region

#End Region

#Region " Propriedades "

    Private _Num_ppi As System.Int32
#Region " Código "
    Public Overridable Property Num_ppi() As System.Int32
        Get
            Return _Num_ppi
        End Get
        Set(ByVal Value As System.Int32)
            _Num_ppi = Value
        End Set
    End Property
#End Region

    Private _NumPpt_ppi As System.Int32
#Region " Código Prospect "
    Public Overridable Property NumPpt_ppi() As System.Int32
        Get
            Return _NumPpt_ppi
        End Get
        Set(ByVal Value As System.Int32)
            _NumPpt_ppi = Value
        End Set
    End Property
#End Region

    Private _PrecoIni_ppi As System.Nullable(Of System.Double)
#Region " Preço Inicial "
    Public Overridable Property PrecoIni_ppi() As System.Double
        Get
            ' Throws InvalidOperationException until assigned; nothing compares it with
            ' PrecoFim_ppi, so a start of 500000 and an end of 300000 are both stored unchanged.
            Return _PrecoIni_ppi.Value
        End Get
        Set(ByVal Value As System.Double)
            _PrecoIni_ppi = Value
        End Set
    End Property
#End Region

    Private _PrecoFim_ppi As System.Nullable(Of System.Double)
#Region " Preço Final "
    Public Overridable Property PrecoFim_ppi() As System.Double
        Get
            ' Same rule as PrecoIni_ppi: throws until set and returns the Double exactly as
            ' stored.
            Return _PrecoFim_ppi.Value
        End Get
        Set(ByVal Value As System.Double)
            _PrecoFim_ppi = Value
        End Set
    End Property
#End Region

    Private _TipoImovel_ppi As System.Nullable(Of System.Byte)
#Region " Tipo de Imóvel "
    Public Overridable Property TipoImovel_ppi() As System.Byte
        Get
            Return _TipoImovel_ppi.Value
        End Get
        Set(ByVal Value As System.Byte)
            _TipoImovel_ppi = Value
        End Set
    End Property
#End Region

    Private _UsrCad_ppi As System.String
#Region " Usuário de Cadastro "
    Public Overridable Property UsrCad_ppi() As System.String
        Get
            Return _UsrCad_ppi
        End Get
        Set(ByVal Value As System.String)
            _UsrCad_ppi = Value
        End Set
    End Property
#End Region

    Private _DataCad_ppi As System.Nullable(Of System.DateTime)
#Region " Data de Cadastro "
    Public Overridable Property DataCad_ppi() As System.DateTime
        Get
            ' Unlike the DataCad fields in the other classes here, DataCad_ppi is Nullable, so
            ' reading it before assignment throws instead of returning DateTime.MinValue.
            Return _DataCad_ppi.Value
        End Get
        Set(ByVal Value As System.DateTime)
            _DataCad_ppi = Value
        End Set
    End Property
#End Region

    Private _Anexos_ppi As System.Nullable(Of System.Byte)
#Region " Anexos "
    Public Overridable Property Anexos_ppi() As System.Byte
        Get
            Return _Anexos_ppi.Value
        End Get
        Set(ByVal Value As System.Byte)
            _Anexos_ppi = Value
        End Set
    End Property
#End Region

    Private _Obs_ppi As System.String
#Region " Histórico (ppi) "
    Public Overridable Property Obs_ppi() As System.String
        Get
            Return _Obs_ppi
        End Get
        Set(ByVal Value As System.String)
            _Obs_ppi = Value
        End Set
    End Property
#End Region

    Private _UsrAltStatus_ppi As System.String
#Region " Usuário Alteração de Status "
    Public Overridable Property UsrAltStatus_ppi() As System.String
        Get
            Return _UsrAltStatus_ppi
        End Get
        Set(ByVal Value As System.String)
            _UsrAltStatus_ppi = Value
        End Set
    End Property
#End Region

    Private _DataAltStatus_ppi As System.Nullable(Of System.DateTime)
#Region " Data Alteração do Status "
    Public Overridable Property DataAltStatus_ppi() As System.DateTime
        Get
            ' Nullable like DataCad_ppi; nothing in this class updates it when Status_ppi changes,
            ' so keeping the two in step is left to callers.
            Return _DataAltStatus_ppi.Value
        End Get
        Set(ByVal Value As System.DateTime)
            _DataAltStatus_ppi = Value
        End Set
    End Property
#End Region

    Private _Status_ppi As System.Nullable(Of System.Byte)
#Region " Status "
    Public Overridable Property Status_ppi() As System.Byte
        Get
            ' Throws until assigned; any byte value is accepted by the setter.
            Return _Status_ppi.Value
        End Get
        Set(ByVal Value As System.Byte)
            _Status_ppi = Value
        End Set
    End Property
#End Region

    Private _QtdeQuarto_ppi As System.Nullable(Of System.Int16)
#Region " Qtde. Quartos "
    Public Overridable Property QtdeQuarto_ppi() As System.Int16
        Get
            ' Int16 held as Nullable; throws until set, and any Int16 value is stored unchanged.
            Return _QtdeQuarto_ppi.Value
        End Get
        Set(ByVal Value As System.Int16)
            _QtdeQuarto_ppi = Value
        End Set
    End Property
#End Region

    Private _QtdeSuite_ppi As System.Nullable(Of System.Int16)
#Region " Qtde. Suítes "
    Public Overridable Property QtdeSuite_ppi() As System.Int16
        Get
            Return _QtdeSuite_ppi.Value
        End Get
        Set(ByVal Value As System.Int16)
            _QtdeSuite_ppi = Value
        End Set
    End Property
#End Region

    Private _QtdeGaragem_ppi As System.Nullable(Of System.Int16)
#Region " Qtde. Garagem "
    Public Overridable Property QtdeGaragem_ppi() As System.Int16
        Get
            Return _QtdeGaragem_ppi.Value
        End Get
        Set(ByVal Value As System.Int16)
            _QtdeGaragem_ppi = Value
        End Set
    End Property
#End Region

#End Region

#Region " Mapeamento dos ColumnNames "

    ''' <summary>
    ''' Per-instance Static local: the first call creates the mapping object, and later calls on the
    ''' same instance return it.
    ''' </summary>
    Public Function ColumnNames() As _ProspectInteresse.ProspectInteresseColumnNames
        Static CN As _ProspectInteresse.ProspectInteresseColumnNames
        If CN Is Nothing Then CN = New _ProspectInteresse.ProspectInteresseColumnNames
        Return CN
    End Function

#End Region

End Class
