' Carries one record's values as overridable properties over Protected backing fields, on a class
' derived from UAU.DAL.Info. An instance is filled either by the empty constructor followed by
' setters, or by the full constructor, which routes each argument through its property setter.
' Many Double, date and code values sit in nullable fields whose getters return .Value, so reading
' one of them before it is assigned throws. The plain value-type fields fall back to their type
' defaults instead. ColumnNames lazily supplies one column-name object per instance.
Option Strict On

Imports Talledex.UAU.DAL
#Region "BoletoConfirmadoInfo"
''' <summary>
''' AutoDual lets COM clients call the public properties and ColumnNames through a generated dual
''' interface, so any change to the public members changes the interface those clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class BoletoConfirmadoInfo
    Inherits UAU.DAL.Info

    ''' <summary>
    ''' Protected fields are reachable from subclasses, which can read or write them directly
    ''' without passing through the Overridable properties.
    ''' </summary>
    Protected _SeuNum_Bol As Int64
    Protected _Banco_Bol As Int16
    Protected _Num_Bol As Int32
    Protected _NumDoc_Bol As String
    Protected _Aceite_Bol As String
    Protected _Especie_Bol As String
    Protected _Carteira_Bol As String
    Protected _EspecieDoc_Bol As String
    Protected _AgCodCed_Bol As String
    Protected _NossoNum_Bol As String
    ''' <summary>
    ''' Nullable fields start as Nothing, and their property getters call .Value and throw
    ''' InvalidOperationException until a value is assigned: New
    ''' BoletoConfirmadoInfo().ValDesconto_Bol throws, while after ValDesconto_Bol = 12.5 it returns
    ''' 12.5.
    ''' </summary>
    Protected _ValDesconto_Bol As Double?
    Protected _ValDeducao_Bol As Double?
    Protected _ValMoraMulta_Bol As Double?
    Protected _ValAcrescimo_Bol As Double?
    Protected _ValCobrado_Bol As Double?
    Protected _ValDoc_Bol As Double?
    Protected _DataCorrecao_Bol As DateTime?
    ''' <summary>
    ''' String fields default to Nothing, so string getters return Nothing on an empty instance
    ''' instead of throwing.
    ''' </summary>
    Protected _UsoBanco_Bol As String
    Protected _ClienteVen_Bol As Int32?
    Protected _Empresa_Bol As Int16?
    Protected _ContaBanco_Bol As String
    Protected _BoletoParcial_Bol As Boolean?
    Protected _LinhaDigitavel_Bol As String
    Protected _DataEmis_Bol As DateTime?
    ''' <summary>
    ''' Unlike the dates around it, this field is not nullable, so an unset instance reports
    ''' DateTime.MinValue here rather than throwing.
    ''' </summary>
    Protected _DataGera_Bol As DateTime
    Protected _NumArq_Bol As Int32?
    Protected _LocalPgto_Bol As String
    Protected _Instrucao_Bol As String
    Protected _CampoLivre_Bol As String
    Protected _DataVenc_Bol As DateTime?
    Protected _ValDiaAtraso_Bol As Double?
    Protected _ValMultaAtraso_Bol As Double?
    Protected _InstrucaoImp_Bol As String
    ''' <summary>
    ''' A non-nullable Byte defaults to 0 when never assigned.
    ''' </summary>
    Protected _StatusBanco_Bol As System.Byte
    Protected _CedenteRemessa_bol As String
    ''' <summary>
    ''' A plain Boolean defaults to False, whereas BoletoParcial_Bol's nullable backing field makes
    ''' its getter throw until set.
    ''' </summary>
    Protected _EnviaPorEmail_bol As Boolean
    Protected _DataEnvioPorEmail_bol As DateTime?
    Protected _TipoCobranca_bol As System.Byte?
    Protected _DataReenvioPorEmail_bol As DateTime?
    Protected _EmpresaPcb_bol As Int16?
    Protected _NumPcb_bol As Int32?
    ''' <summary>
    ''' Origem_bol is a non-nullable Int32 and reads 0 when unset, while OrigemBoleto_bol below is a
    ''' separate Byte field.
    ''' </summary>
    Protected _Origem_bol As Int32
    Protected _Agencia_bol As String
    Protected _Convenio_bol As String
    Protected _TipoInsc_bol As System.Byte?
    Protected _CGC_bol As String
    Protected _RegistroOnLine_Bol As Boolean
    Protected _OrigemBoleto_bol As System.Byte
    Protected _DataAlt_bol As DateTime?
    ''' <summary>
    ''' Declared Int64? while the matching property and constructor parameter use Long, which is the
    ''' same type in VB.
    ''' </summary>
    Protected _Ididc_bol As Int64?
    Protected _BoletoBase64_bol As String
    Protected _IdUnicoIntermediario_bol As Int64?
    Protected _CodigoDeBarras_Bol As String
    Protected _IdUnicoCancelamento_bol As Int64?

    ''' <summary>
    ''' Leaves each nullable field at Nothing, so callers must set every nullable-backed property
    ''' they later read.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The parameters are non-nullable, so a caller can't pass "no value" through this constructor;
    ''' after it runs every nullable field has HasValue True and no getter throws.
    ''' </summary>
    Public Sub New(SeuNum_Bol As Int64, Banco_Bol As Int16, Num_Bol As Int32, NumDoc_Bol As String, Aceite_Bol As String _
               , Especie_Bol As String, Carteira_Bol As String, EspecieDoc_Bol As String, AgCodCed_Bol As String, NossoNum_Bol As String _
               , ValDesconto_Bol As Double, ValDeducao_Bol As Double, ValMoraMulta_Bol As Double, ValAcrescimo_Bol As Double, ValCobrado_Bol As Double _
               , ValDoc_Bol As Double, DataCorrecao_Bol As DateTime, UsoBanco_Bol As String, ClienteVen_Bol As Int32, Empresa_Bol As Int16 _
               , ContaBanco_Bol As String, BoletoParcial_Bol As Boolean, LinhaDigitavel_Bol As String, DataEmis_Bol As DateTime, DataGera_Bol As DateTime _
               , NumArq_Bol As Int32, LocalPgto_Bol As String, Instrucao_Bol As String, CampoLivre_Bol As String, DataVenc_Bol As Date _
               , ValDiaAtraso_Bol As Double, ValMultaAtraso_Bol As Double, InstrucaoImp_Bol As String, StatusBanco_Bol As System.Byte, CedenteRemessa_bol As String _
               , EnviaPorEmail_bol As Boolean, DataEnvioPorEmail_bol As DateTime, TipoCobranca_bol As System.Byte, DataReenvioPorEmail_bol As DateTime, EmpresaPcb_bol As Int16 _
               , NumPcb_bol As Int32, Origem_bol As Int32, Agencia_bol As String, Convenio_bol As String, TipoInsc_bol As System.Byte _
               , CGC_bol As String, RegistroOnLine_Bol As Boolean, OrigemBoleto_bol As System.Byte, DataAlt_bol As DateTime, Ididc_bol As Long _
               , BoletoBase64_bol As String, IdUnicoIntermediario_bol As Int64, CodigoDeBarras_Bol As String, IdUnicoCancelamento_bol As Int64 _
        )
        ' Each assignment calls the Overridable setter, so an override in a derived class executes
        ' while this constructor is still running, before the derived class's constructor body
        ' runs.
        Me.SeuNum_Bol = SeuNum_Bol
        Me.Banco_Bol = Banco_Bol
        Me.Num_Bol = Num_Bol
        Me.NumDoc_Bol = NumDoc_Bol
        Me.Aceite_Bol = Aceite_Bol
        Me.Especie_Bol = Especie_Bol
        Me.Carteira_Bol = Carteira_Bol
        Me.EspecieDoc_Bol = EspecieDoc_Bol
        Me.AgCodCed_Bol = AgCodCed_Bol
        Me.NossoNum_Bol = NossoNum_Bol
        ' Storing a Double into the Double? field through the setter wraps it, so a 0 argument
        ' gives HasValue True with value 0, not Nothing.
        Me.ValDesconto_Bol = ValDesconto_Bol
        Me.ValDeducao_Bol = ValDeducao_Bol
        Me.ValMoraMulta_Bol = ValMoraMulta_Bol
        Me.ValAcrescimo_Bol = ValAcrescimo_Bol
        Me.ValCobrado_Bol = ValCobrado_Bol
        Me.ValDoc_Bol = ValDoc_Bol
        Me.DataCorrecao_Bol = DataCorrecao_Bol
        Me.UsoBanco_Bol = UsoBanco_Bol
        Me.ClienteVen_Bol = ClienteVen_Bol
        Me.Empresa_Bol = Empresa_Bol
        Me.ContaBanco_Bol = ContaBanco_Bol
        Me.BoletoParcial_Bol = BoletoParcial_Bol
        Me.LinhaDigitavel_Bol = LinhaDigitavel_Bol
        Me.DataEmis_Bol = DataEmis_Bol
        Me.DataGera_Bol = DataGera_Bol
        Me.NumArq_Bol = NumArq_Bol
        Me.LocalPgto_Bol = LocalPgto_Bol
        Me.Instrucao_Bol = Instrucao_Bol
        Me.CampoLivre_Bol = CampoLivre_Bol
        ' The parameter is typed Date, the VB keyword for System.DateTime, so it matches the
        ' DateTime? backing field.
        Me.DataVenc_Bol = DataVenc_Bol
        Me.ValDiaAtraso_Bol = ValDiaAtraso_Bol
        Me.ValMultaAtraso_Bol = ValMultaAtraso_Bol
        Me.InstrucaoImp_Bol = InstrucaoImp_Bol
        Me.StatusBanco_Bol = StatusBanco_Bol
        Me.CedenteRemessa_bol = CedenteRemessa_bol
        Me.EnviaPorEmail_bol = EnviaPorEmail_bol
        Me.DataEnvioPorEmail_bol = DataEnvioPorEmail_bol
        Me.TipoCobranca_bol = TipoCobranca_bol
        Me.DataReenvioPorEmail_bol = DataReenvioPorEmail_bol
        Me.EmpresaPcb_bol = EmpresaPcb_bol
        Me.NumPcb_bol = NumPcb_bol
        Me.Origem_bol = Origem_bol
        Me.Agencia_bol = Agencia_bol
        Me.Convenio_bol = Convenio_bol
        Me.TipoInsc_bol = TipoInsc_bol
        Me.CGC_bol = CGC_bol
        Me.RegistroOnLine_Bol = RegistroOnLine_Bol
        Me.OrigemBoleto_bol = OrigemBoleto_bol
        Me.DataAlt_bol = DataAlt_bol
        ' Ididc_bol takes a Long, which is identical to Int64, so no conversion happens.
        Me.Ididc_bol = Ididc_bol
        Me.BoletoBase64_bol = BoletoBase64_bol
        Me.IdUnicoIntermediario_bol = IdUnicoIntermediario_bol
        Me.CodigoDeBarras_Bol = CodigoDeBarras_Bol
        Me.IdUnicoCancelamento_bol = IdUnicoCancelamento_bol

    End Sub

    ''' <summary>
    ''' Pass-through property: the getter and setter touch only the Protected field, so overriding
    ''' it in a subclass changes what the constructor stores.
    ''' </summary>
    Public Overridable Property SeuNum_Bol As Int64
        Get
            Return _SeuNum_Bol
        End Get
        Set(value As Int64)
            _SeuNum_Bol = value
        End Set
    End Property

    Public Overridable Property Banco_Bol As Int16
        Get
            Return _Banco_Bol
        End Get
        Set(value As Int16)
            _Banco_Bol = value
        End Set
    End Property

    Public Overridable Property Num_Bol As Int32
        Get
            Return _Num_Bol
        End Get
        Set(value As Int32)
            _Num_Bol = value
        End Set
    End Property

    Public Overridable Property NumDoc_Bol As String
        Get
            Return _NumDoc_Bol
        End Get
        Set(value As String)
            _NumDoc_Bol = value
        End Set
    End Property

    Public Overridable Property Aceite_Bol As String
        Get
            Return _Aceite_Bol
        End Get
        Set(value As String)
            _Aceite_Bol = value
        End Set
    End Property

    Public Overridable Property Especie_Bol As String
        Get
            Return _Especie_Bol
        End Get
        Set(value As String)
            _Especie_Bol = value
        End Set
    End Property

    Public Overridable Property Carteira_Bol As String
        Get
            Return _Carteira_Bol
        End Get
        Set(value As String)
            _Carteira_Bol = value
        End Set
    End Property

    Public Overridable Property EspecieDoc_Bol As String
        Get
            Return _EspecieDoc_Bol
        End Get
        Set(value As String)
            _EspecieDoc_Bol = value
        End Set
    End Property

    Public Overridable Property AgCodCed_Bol As String
        Get
            Return _AgCodCed_Bol
        End Get
        Set(value As String)
            _AgCodCed_Bol = value
        End Set
    End Property

    ''' <summary>
    ''' String properties such as NossoNum_Bol keep whatever the caller assigns, including Nothing
    ''' or an empty string.
    ''' </summary>
    Public Overridable Property NossoNum_Bol As String
        Get
            Return _NossoNum_Bol
        End Get
        Set(value As String)
            _NossoNum_Bol = value
        End Set
    End Property

    ''' <summary>
    ''' First of the nullable-backed properties. The setter accepts only a Double, so once assigned
    ''' this property can't be reset to Nothing, except by a subclass writing the Protected field.
    ''' </summary>
    Public Overridable Property ValDesconto_Bol As Double
        Get
            Return _ValDesconto_Bol.Value
        End Get
        Set(value As Double)
            _ValDesconto_Bol = value
        End Set
    End Property

    Public Overridable Property ValDeducao_Bol As Double
        Get
            Return _ValDeducao_Bol.Value
        End Get
        Set(value As Double)
            _ValDeducao_Bol = value
        End Set
    End Property

    Public Overridable Property ValMoraMulta_Bol As Double
        Get
            Return _ValMoraMulta_Bol.Value
        End Get
        Set(value As Double)
            _ValMoraMulta_Bol = value
        End Set
    End Property

    Public Overridable Property ValAcrescimo_Bol As Double
        Get
            Return _ValAcrescimo_Bol.Value
        End Get
        Set(value As Double)
            _ValAcrescimo_Bol = value
        End Set
    End Property

    Public Overridable Property ValCobrado_Bol As Double
        Get
            Return _ValCobrado_Bol.Value
        End Get
        Set(value As Double)
            _ValCobrado_Bol = value
        End Set
    End Property

    ''' <summary>
    ''' ValDoc_Bol and ValCobrado_Bol are stored separately and the class computes neither from the
    ''' other, so a caller must set both.
    ''' </summary>
    Public Overridable Property ValDoc_Bol As Double
        Get
            Return _ValDoc_Bol.Value
        End Get
        Set(value As Double)
            _ValDoc_Bol = value
        End Set
    End Property

    ''' <summary>
    ''' Same nullable pattern for a DateTime: reading it before any assignment throws instead of
    ''' returning DateTime.MinValue.
    ''' </summary>
    Public Overridable Property DataCorrecao_Bol As DateTime
        Get
            Return _DataCorrecao_Bol.Value
        End Get
        Set(value As DateTime)
            _DataCorrecao_Bol = value
        End Set
    End Property

    Public Overridable Property UsoBanco_Bol As String
        Get
            Return _UsoBanco_Bol
        End Get
        Set(value As String)
            _UsoBanco_Bol = value
        End Set
    End Property

    ''' <summary>
    ''' Read through .Value, so an unset ClienteVen_Bol throws rather than reading 0.
    ''' </summary>
    Public Overridable Property ClienteVen_Bol As Int32
        Get
            Return _ClienteVen_Bol.Value
        End Get
        Set(value As Int32)
            _ClienteVen_Bol = value
        End Set
    End Property

    ''' <summary>
    ''' Empresa_Bol and EmpresaPcb_bol further down are separate Int16? fields, so setting one
    ''' leaves the other unset.
    ''' </summary>
    Public Overridable Property Empresa_Bol As Int16
        Get
            Return _Empresa_Bol.Value
        End Get
        Set(value As Int16)
            _Empresa_Bol = value
        End Set
    End Property

    Public Overridable Property ContaBanco_Bol As String
        Get
            Return _ContaBanco_Bol
        End Get
        Set(value As String)
            _ContaBanco_Bol = value
        End Set
    End Property

    ''' <summary>
    ''' The Boolean? field holds three states (Nothing, True, False), but the property exposes only
    ''' True or False, and Nothing makes the getter throw.
    ''' </summary>
    Public Overridable Property BoletoParcial_Bol As Boolean
        Get
            Return _BoletoParcial_Bol.Value
        End Get
        Set(value As Boolean)
            _BoletoParcial_Bol = value
        End Set
    End Property

    Public Overridable Property LinhaDigitavel_Bol As String
        Get
            Return _LinhaDigitavel_Bol
        End Get
        Set(value As String)
            _LinhaDigitavel_Bol = value
        End Set
    End Property

    ''' <summary>
    ''' DataEmis_Bol is backed by a nullable field, so it throws until set.
    ''' </summary>
    Public Overridable Property DataEmis_Bol As DateTime
        Get
            Return _DataEmis_Bol.Value
        End Get
        Set(value As DateTime)
            _DataEmis_Bol = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the field directly with no .Value, so this date never throws and a never-set
    ''' instance yields DateTime.MinValue.
    ''' </summary>
    Public Overridable Property DataGera_Bol As DateTime
        Get
            Return _DataGera_Bol
        End Get
        Set(value As DateTime)
            _DataGera_Bol = value
        End Set
    End Property

    ''' <summary>
    ''' NumArq_Bol throws when unset, unlike Num_Bol, whose Int32 field returns 0.
    ''' </summary>
    Public Overridable Property NumArq_Bol As Int32
        Get
            Return _NumArq_Bol.Value
        End Get
        Set(value As Int32)
            _NumArq_Bol = value
        End Set
    End Property

    Public Overridable Property LocalPgto_Bol As String
        Get
            Return _LocalPgto_Bol
        End Get
        Set(value As String)
            _LocalPgto_Bol = value
        End Set
    End Property

    Public Overridable Property Instrucao_Bol As String
        Get
            Return _Instrucao_Bol
        End Get
        Set(value As String)
            _Instrucao_Bol = value
        End Set
    End Property

    Public Overridable Property CampoLivre_Bol As String
        Get
            Return _CampoLivre_Bol
        End Get
        Set(value As String)
            _CampoLivre_Bol = value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores any Date it receives, and nothing here checks it against DataEmis_Bol or
    ''' any other date.
    ''' </summary>
    Public Overridable Property DataVenc_Bol As Date
        Get
            Return _DataVenc_Bol.Value
        End Get
        Set(value As Date)
            _DataVenc_Bol = value
        End Set
    End Property

    ''' <summary>
    ''' ValDiaAtraso_Bol and ValMultaAtraso_Bol are independent Double? values, and neither is
    ''' derived from ValMoraMulta_Bol.
    ''' </summary>
    Public Overridable Property ValDiaAtraso_Bol As Double
        Get
            Return _ValDiaAtraso_Bol.Value
        End Get
        Set(value As Double)
            _ValDiaAtraso_Bol = value
        End Set
    End Property

    Public Overridable Property ValMultaAtraso_Bol As Double
        Get
            Return _ValMultaAtraso_Bol.Value
        End Get
        Set(value As Double)
            _ValMultaAtraso_Bol = value
        End Set
    End Property

    Public Overridable Property InstrucaoImp_Bol As String
        Get
            Return _InstrucaoImp_Bol
        End Get
        Set(value As String)
            _InstrucaoImp_Bol = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Byte field holds values 0 to 255 and returns 0 when never set.
    ''' </summary>
    Public Overridable Property StatusBanco_Bol As System.Byte
        Get
            Return _StatusBanco_Bol
        End Get
        Set(value As System.Byte)
            _StatusBanco_Bol = value
        End Set
    End Property

    Public Overridable Property CedenteRemessa_bol As String
        Get
            Return _CedenteRemessa_bol
        End Get
        Set(value As String)
            _CedenteRemessa_bol = value
        End Set
    End Property

    ''' <summary>
    ''' EnviaPorEmail_bol is independent of DataEnvioPorEmail_bol: setting the flag does not fill
    ''' the date, whose getter still throws until it is assigned.
    ''' </summary>
    Public Overridable Property EnviaPorEmail_bol As Boolean
        Get
            Return _EnviaPorEmail_bol
        End Get
        Set(value As Boolean)
            _EnviaPorEmail_bol = value
        End Set
    End Property

    Public Overridable Property DataEnvioPorEmail_bol As DateTime
        Get
            Return _DataEnvioPorEmail_bol.Value
        End Get
        Set(value As DateTime)
            _DataEnvioPorEmail_bol = value
        End Set
    End Property

    ''' <summary>
    ''' Byte? storage. Under Option Strict On, a caller holding an Integer must convert it
    ''' explicitly, for example with CByte, which throws OverflowException above 255.
    ''' </summary>
    Public Overridable Property TipoCobranca_bol As System.Byte
        Get
            Return _TipoCobranca_bol.Value
        End Get
        Set(value As System.Byte)
            _TipoCobranca_bol = value
        End Set
    End Property

    Public Overridable Property DataReenvioPorEmail_bol As DateTime
        Get
            Return _DataReenvioPorEmail_bol.Value
        End Get
        Set(value As DateTime)
            _DataReenvioPorEmail_bol = value
        End Set
    End Property

    ''' <summary>
    ''' EmpresaPcb_bol and NumPcb_bol are independent nullable fields, and each must be set before
    ''' its own getter is used.
    ''' </summary>
    Public Overridable Property EmpresaPcb_bol As Int16
        Get
            Return _EmpresaPcb_bol.Value
        End Get
        Set(value As Int16)
            _EmpresaPcb_bol = value
        End Set
    End Property

    Public Overridable Property NumPcb_bol As Int32
        Get
            Return _NumPcb_bol.Value
        End Get
        Set(value As Int32)
            _NumPcb_bol = value
        End Set
    End Property

    Public Overridable Property Origem_bol As Int32
        Get
            Return _Origem_bol
        End Get
        Set(value As Int32)
            _Origem_bol = value
        End Set
    End Property

    Public Overridable Property Agencia_bol As String
        Get
            Return _Agencia_bol
        End Get
        Set(value As String)
            _Agencia_bol = value
        End Set
    End Property

    Public Overridable Property Convenio_bol As String
        Get
            Return _Convenio_bol
        End Get
        Set(value As String)
            _Convenio_bol = value
        End Set
    End Property

    ''' <summary>
    ''' TipoInsc_bol follows the same Byte? pattern and throws on read until assigned.
    ''' </summary>
    Public Overridable Property TipoInsc_bol As System.Byte
        Get
            Return _TipoInsc_bol.Value
        End Get
        Set(value As System.Byte)
            _TipoInsc_bol = value
        End Set
    End Property

    ''' <summary>
    ''' CGC_bol is a plain string whose content is neither checked nor reformatted here.
    ''' </summary>
    Public Overridable Property CGC_bol As String
        Get
            Return _CGC_bol
        End Get
        Set(value As String)
            _CGC_bol = value
        End Set
    End Property

    ''' <summary>
    ''' A non-nullable Boolean, so an unset instance reads False here.
    ''' </summary>
    Public Overridable Property RegistroOnLine_Bol As Boolean
        Get
            Return _RegistroOnLine_Bol
        End Get
        Set(value As Boolean)
            _RegistroOnLine_Bol = value
        End Set
    End Property

    Public Overridable Property OrigemBoleto_bol As System.Byte
        Get
            Return _OrigemBoleto_bol
        End Get
        Set(value As System.Byte)
            _OrigemBoleto_bol = value
        End Set
    End Property

    ''' <summary>
    ''' DataAlt_bol is not updated by any other setter; it changes only when assigned explicitly.
    ''' </summary>
    Public Overridable Property DataAlt_bol As DateTime
        Get
            Return _DataAlt_bol.Value
        End Get
        Set(value As DateTime)
            _DataAlt_bol = value
        End Set
    End Property

    ''' <summary>
    ''' A Long property over an Int64? field; the types are identical, so the setter only wraps the
    ''' value.
    ''' </summary>
    Public Overridable Property Ididc_bol As Long
        Get
            Return _Ididc_bol.Value
        End Get
        Set(value As Long)
            _Ididc_bol = value
        End Set
    End Property

    ''' <summary>
    ''' Holds whatever string is assigned; no decoding or validation happens in this class.
    ''' </summary>
    Public Overridable Property BoletoBase64_bol As String
        Get
            Return _BoletoBase64_bol
        End Get
        Set(value As String)
            _BoletoBase64_bol = value
        End Set
    End Property

    ''' <summary>
    ''' IdUnicoIntermediario_bol and IdUnicoCancelamento_bol share the Int64? pattern, and each
    ''' throws until its own value is set.
    ''' </summary>
    Public Overridable Property IdUnicoIntermediario_bol As Int64
        Get
            Return _IdUnicoIntermediario_bol.Value
        End Get
        Set(value As Int64)
            _IdUnicoIntermediario_bol = value
        End Set
    End Property

    ''' <summary>
    ''' A string property, so CodigoDeBarras_Bol reads Nothing when unset and no format or length is
    ''' checked on assignment.
    ''' </summary>
    Public Overridable Property CodigoDeBarras_Bol As String
        Get
            Return _CodigoDeBarras_Bol
        End Get
        Set(value As String)
            _CodigoDeBarras_Bol = value
        End Set
    End Property

    Public Overridable Property IdUnicoCancelamento_bol As Int64
        Get
            Return _IdUnicoCancelamento_bol.Value
        End Get
        Set(value As Int64)
            _IdUnicoCancelamento_bol = value
        End Set
    End Property


    Private _columnNames As Talledex.UAU.Repositorio._BoletoConfirmado.BoletoConfirmadoColumnNames

    Public Function ColumnNames() As Talledex.UAU.Repositorio._BoletoConfirmado.BoletoConfirmadoColumnNames

        ' The first call creates the column-name object and stores it, and every later call on
        ' this instance returns the same reference.
        If _columnNames Is Nothing Then
            _columnNames = New Talledex.UAU.Repositorio._BoletoConfirmado.BoletoConfirmadoColumnNames()
        End If

        Return _columnNames

    End Function

End Class
#End Region
