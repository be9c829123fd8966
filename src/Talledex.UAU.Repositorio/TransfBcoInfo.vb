#If CSLA_NETFX = 40 OrElse CSLA_NETFX = 45 Then
#Else

#End If

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class TransfBcoInfo
Inherits Talledex.UAU.DAL.Info
    ''' <summary>
    ''' Empresa_tb, BcoDeb_tb and EmpresaCred_tb are non-nullable Int16 fields that read 0 until
    ''' they are set. BcoCred_tb is nullable, which is unlike its BcoDeb_tb counterpart.
    ''' </summary>
    Protected _Empresa_tb As Int16
    Protected _NumDoc_tb As String
    ''' <summary>
    ''' A plain DateTime, so on a fresh object Data_tb reads DateTime.MinValue (0001-01-01 00:00:00)
    ''' rather than throwing. DataCad_tb behaves the same way.
    ''' </summary>
    Protected _Data_tb As DateTime
    Protected _BcoDeb_tb As Int16
    Protected _ContaDeb_tb As String
    ''' <summary>
    ''' Nullable. Reading BcoCred_tb before it is set throws InvalidOperationException, and the
    ''' getters of Valor, Tipo, Status, Anexos, DataAlt, TipoPgto and DataExtratoAud behave the same
    ''' way.
    ''' </summary>
    Protected _BcoCred_tb As Nullable(Of Int16)
    Protected _ContaCred_tb As String
    ''' <summary>
    ''' A nullable Double. Once set, it returns the nearest binary Double to the amount stored; for
    ''' example, 10.1 reads back as 10.0999999999999996447 when printed to full precision.
    ''' </summary>
    Protected _Valor_tb As Nullable(Of Double)
    Protected _UsrAlt_tb As String
    Protected _Obs_tb As String
    ''' <summary>
    ''' Tipo_tb and Status_tb are nullable Bytes. Once set, they hold 0 to 255.
    ''' </summary>
    Protected _Tipo_tb As Nullable(Of Byte)
    Protected _Status_tb As Nullable(Of Byte)
    Protected _HistLanc_tb As String
    Protected _CategMovFin_tb As String
    Protected _Anexos_Tb As Nullable(Of Byte)
    Protected _UsrCad_tb As String
    Protected _DataCad_tb As DateTime
    ''' <summary>
    ''' Unlike DataCad_tb, the DataAlt_tb field is nullable. It has no value until it is set, and
    ''' its getter throws until then.
    ''' </summary>
    Protected _DataAlt_tb As Nullable(Of DateTime)
    ''' <summary>
    ''' NossoNumero_tb, FormaPgto_tb, the Cap strings, the Obra strings, ConvenioConta_tb, the
    ''' CategMovFin strings, the HistLanc strings, Obs_tb and CodigoTnrr_tb are stored exactly as
    ''' given. Nothing here validates them.
    ''' </summary>
    Protected _NossoNumero_tb As String
    Protected _FormaPgto_tb As String
    Protected _TipoPgto_tb As Nullable(Of Byte)
    Protected _CapDebito_tb As String
    Protected _CapCredito_tb As String
    Protected _EmpresaCred_tb As Int16
    Protected _HistLancCred_tb As String
    ''' <summary>
    ''' A non-nullable Byte, so TipoTransf_tb reads 0 on a fresh object.
    ''' </summary>
    Protected _TipoTransf_tb As Byte
    ''' <summary>
    ''' Externa_tb and EnviarSPEDReinf_tb are Booleans that read False until they are set.
    ''' </summary>
    Protected _Externa_tb As Boolean
    Protected _ObraDeb_tb As String
    Protected _ObraCred_tb As String
    Protected _ConvenioConta_tb As String
    Protected _CategMovFinDebito_tb As String
    ''' <summary>
    ''' Nullable like DataAlt_tb, so DataExtratoAud_tb must be set before it is read.
    ''' </summary>
    Protected _DataExtratoAud_tb As Nullable(Of DateTime)
    Protected _EnviarSPEDReinf_tb As Boolean
    Protected _CodigoTnrr_tb As String
    Private _columnNames As _TransfBco.TransfBcoColumnNames
#Region " Construtores "
    ''' <summary>
    ''' Construtor Sem Parâmetros
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Construtor com todas as informações
    ''' </summary>
    Public Sub New(Empresa_tb As Int16, NumDoc_tb As String, Data_tb As DateTime, BcoDeb_tb As Int16, ContaDeb_tb As String, BcoCred_tb As Int16, ContaCred_tb As String, Valor_tb As Double, UsrAlt_tb As String, Obs_tb As String, Tipo_tb As Byte, Status_tb As Byte, HistLanc_tb As String, CategMovFin_tb As String, Anexos_Tb As Byte, UsrCad_tb As String, DataCad_tb As DateTime, DataAlt_tb As DateTime, NossoNumero_tb As String, FormaPgto_tb As String, TipoPgto_tb As Byte, CapDebito_tb As String, CapCredito_tb As String, EmpresaCred_tb As Int16, HistLancCred_tb As String, TipoTransf_tb As Byte, Externa_tb As Boolean, ObraDeb_tb As String, ObraCred_tb As String, ConvenioConta_tb As String, CategMovFinDebito_tb As String, DataExtratoAud_tb As DateTime, EnviarSPEDReinf_tb As Boolean, CodigoTnrr_tb As String)
        ' Assigns all thirty-four values through the Overridable properties in declaration order.
        ' Every parameter is non-nullable, so all eight nullable fields hold a value afterwards.
        Me.Empresa_tb = Empresa_tb
        Me.NumDoc_tb = NumDoc_tb
        Me.Data_tb = Data_tb
        Me.BcoDeb_tb = BcoDeb_tb
        Me.ContaDeb_tb = ContaDeb_tb
        Me.BcoCred_tb = BcoCred_tb
        Me.ContaCred_tb = ContaCred_tb
        Me.Valor_tb = Valor_tb
        Me.UsrAlt_tb = UsrAlt_tb
        Me.Obs_tb = Obs_tb
        Me.Tipo_tb = Tipo_tb
        Me.Status_tb = Status_tb
        Me.HistLanc_tb = HistLanc_tb
        Me.CategMovFin_tb = CategMovFin_tb
        Me.Anexos_Tb = Anexos_Tb
        Me.UsrCad_tb = UsrCad_tb
        Me.DataCad_tb = DataCad_tb
        Me.DataAlt_tb = DataAlt_tb
        Me.NossoNumero_tb = NossoNumero_tb
        Me.FormaPgto_tb = FormaPgto_tb
        Me.TipoPgto_tb = TipoPgto_tb
        Me.CapDebito_tb = CapDebito_tb
        Me.CapCredito_tb = CapCredito_tb
        Me.EmpresaCred_tb = EmpresaCred_tb
        Me.HistLancCred_tb = HistLancCred_tb
        Me.TipoTransf_tb = TipoTransf_tb
        Me.Externa_tb = Externa_tb
        Me.ObraDeb_tb = ObraDeb_tb
        Me.ObraCred_tb = ObraCred_tb
        Me.ConvenioConta_tb = ConvenioConta_tb
        Me.CategMovFinDebito_tb = CategMovFinDebito_tb
        Me.DataExtratoAud_tb = DataExtratoAud_tb
        Me.EnviarSPEDReinf_tb = EnviarSPEDReinf_tb
        Me.CodigoTnrr_tb = CodigoTnrr_tb
    End Sub
#End Region

    Public Overridable Property Empresa_tb As Int16
        Get
            Return _Empresa_tb
        End Get
        Set(value As Int16)
            _Empresa_tb = value
        End Set
    End Property

    Public Overridable Property NumDoc_tb As String
        Get
            Return _NumDoc_tb
        End Get
        Set(value As String)
            _NumDoc_tb = value
        End Set
    End Property

    Public Overridable Property Data_tb As DateTime
        Get
            Return _Data_tb
        End Get
        Set(value As DateTime)
            _Data_tb = value
        End Set
    End Property

    Public Overridable Property BcoDeb_tb As Int16
        Get
            Return _BcoDeb_tb
        End Get
        Set(value As Int16)
            _BcoDeb_tb = value
        End Set
    End Property

    Public Overridable Property ContaDeb_tb As String
        Get
            Return _ContaDeb_tb
        End Get
        Set(value As String)
            _ContaDeb_tb = value
        End Set
    End Property

    Public Overridable Property BcoCred_tb As Int16
        Get
            ' Converts the nullable Int16 field on each read. The conversion throws while the
            ' field is still empty.
            Return _BcoCred_tb
        End Get
        Set(value As Int16)
            _BcoCred_tb = value
        End Set
    End Property

    Public Overridable Property ContaCred_tb As String
        Get
            Return _ContaCred_tb
        End Get
        Set(value As String)
            _ContaCred_tb = value
        End Set
    End Property

    Public Overridable Property Valor_tb As Double
        Get
            ' Returns the stored Double. It throws only if the field has never been assigned.
            Return _Valor_tb
        End Get
        Set(value As Double)
            _Valor_tb = value
        End Set
    End Property

    Public Overridable Property UsrAlt_tb As String
        Get
            Return _UsrAlt_tb
        End Get
        Set(value As String)
            _UsrAlt_tb = value
        End Set
    End Property

    Public Overridable Property Obs_tb As String
        Get
            Return _Obs_tb
        End Get
        Set(value As String)
            _Obs_tb = value
        End Set
    End Property

    Public Overridable Property Tipo_tb As Byte
        Get
            ' Tipo_tb, Status_tb, Anexos_Tb and TipoPgto_tb all read through a nullable-to-Byte
            ' conversion, which fails while the field holds no value.
            Return _Tipo_tb
        End Get
        Set(value As Byte)
            _Tipo_tb = value
        End Set
    End Property

    Public Overridable Property Status_tb As Byte
        Get
            Return _Status_tb
        End Get
        Set(value As Byte)
            _Status_tb = value
        End Set
    End Property

    Public Overridable Property HistLanc_tb As String
        Get
            Return _HistLanc_tb
        End Get
        Set(value As String)
            _HistLanc_tb = value
        End Set
    End Property

    Public Overridable Property CategMovFin_tb As String
        Get
            Return _CategMovFin_tb
        End Get
        Set(value As String)
            _CategMovFin_tb = value
        End Set
    End Property

    Public Overridable Property Anexos_Tb As Byte
        Get
            Return _Anexos_Tb
        End Get
        Set(value As Byte)
            _Anexos_Tb = value
        End Set
    End Property

    Public Overridable Property UsrCad_tb As String
        Get
            Return _UsrCad_tb
        End Get
        Set(value As String)
            _UsrCad_tb = value
        End Set
    End Property

    Public Overridable Property DataCad_tb As DateTime
        Get
            Return _DataCad_tb
        End Get
        Set(value As DateTime)
            _DataCad_tb = value
        End Set
    End Property

    Public Overridable Property DataAlt_tb As DateTime
        Get
            ' Returns a DateTime converted from the nullable field. It throws on an object whose
            ' DataAlt_tb was never set.
            Return _DataAlt_tb
        End Get
        Set(value As DateTime)
            _DataAlt_tb = value
        End Set
    End Property

    Public Overridable Property NossoNumero_tb As String
        Get
            Return _NossoNumero_tb
        End Get
        Set(value As String)
            _NossoNumero_tb = value
        End Set
    End Property

    Public Overridable Property FormaPgto_tb As String
        Get
            Return _FormaPgto_tb
        End Get
        Set(value As String)
            _FormaPgto_tb = value
        End Set
    End Property

    Public Overridable Property TipoPgto_tb As Byte
        Get
            Return _TipoPgto_tb
        End Get
        Set(value As Byte)
            _TipoPgto_tb = value
        End Set
    End Property

    Public Overridable Property CapDebito_tb As String
        Get
            Return _CapDebito_tb
        End Get
        Set(value As String)
            _CapDebito_tb = value
        End Set
    End Property

    Public Overridable Property CapCredito_tb As String
        Get
            Return _CapCredito_tb
        End Get
        Set(value As String)
            _CapCredito_tb = value
        End Set
    End Property

    Public Overridable Property EmpresaCred_tb As Int16
        Get
            Return _EmpresaCred_tb
        End Get
        Set(value As Int16)
            _EmpresaCred_tb = value
        End Set
    End Property

    Public Overridable Property HistLancCred_tb As String
        Get
            Return _HistLancCred_tb
        End Get
        Set(value As String)
            _HistLancCred_tb = value
        End Set
    End Property

    Public Overridable Property TipoTransf_tb As Byte
        Get
            Return _TipoTransf_tb
        End Get
        Set(value As Byte)
            _TipoTransf_tb = value
        End Set
    End Property

    Public Overridable Property Externa_tb As Boolean
        Get
            Return _Externa_tb
        End Get
        Set(value As Boolean)
            _Externa_tb = value
        End Set
    End Property

    Public Overridable Property ObraDeb_tb As String
        Get
            Return _ObraDeb_tb
        End Get
        Set(value As String)
            _ObraDeb_tb = value
        End Set
    End Property

    Public Overridable Property ObraCred_tb As String
        Get
            Return _ObraCred_tb
        End Get
        Set(value As String)
            _ObraCred_tb = value
        End Set
    End Property

    Public Overridable Property ConvenioConta_tb As String
        Get
            Return _ConvenioConta_tb
        End Get
        Set(value As String)
            _ConvenioConta_tb = value
        End Set
    End Property

    Public Overridable Property CategMovFinDebito_tb As String
        Get
            Return _CategMovFinDebito_tb
        End Get
        Set(value As String)
            _CategMovFinDebito_tb = value
        End Set
    End Property

    Public Overridable Property DataExtratoAud_tb As DateTime
        Get
            ' Same conversion rule as DataAlt_tb: DataExtratoAud_tb cannot be read until it has
            ' been set.
            Return _DataExtratoAud_tb
        End Get
        Set(value As DateTime)
            _DataExtratoAud_tb = value
        End Set
    End Property

    Public Overridable Property EnviarSPEDReinf_tb As Boolean
        Get
            ' A plain Boolean, so EnviarSPEDReinf_tb is always readable and reads False by
            ' default.
            Return _EnviarSPEDReinf_tb
        End Get
        Set(value As Boolean)
            _EnviarSPEDReinf_tb = value
        End Set
    End Property

    Public Overridable Property CodigoTnrr_tb As String
        Get
            Return _CodigoTnrr_tb
        End Get
        Set(value As String)
            _CodigoTnrr_tb = value
        End Set
    End Property

	Public Function ColumnNames() As _TransfBco.TransfBcoColumnNames
		' Created on the first call and cached in _columnNames. Later calls on this object return
		' that same instance.
		If _columnNames Is Nothing Then
			_columnNames = New _TransfBco.TransfBcoColumnNames
		End If
		Return _columnNames
	End Function

End Class
