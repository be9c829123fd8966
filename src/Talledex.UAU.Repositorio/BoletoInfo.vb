' Holds one payment-slip record as overridable properties over Protected backing fields, and adds
' an accessor that caches a BoletoColumnNames object. Some backing fields are Nullable while their
' properties use plain types. Those getters call .Value, so each one throws until something
' assigns it. Plain value-type fields read as their type's default, and strings read as Nothing.
' The full constructor writes every property through its setter, so its result is completely
' readable. After the parameterless constructor, a caller must set each nullable-backed property
' before anything reads it.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._Boleto

''' <summary>
''' Record for a bank payment slip. It is exposed to COM through AutoDual, so adding, removing
''' or reordering public members changes the generated interface that COM clients depend on.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class BoletoInfo
    Inherits Info

    ''' <summary>
    ''' Leaves every nullable-backed field empty. Reading any of these before assigning it
    ''' throws InvalidOperationException: the money amounts (ValDesconto_Bol, ValDeducao_Bol,
    ''' ValMoraMulta_Bol, ValAcrescimo_Bol, ValCobrado_Bol, ValDoc_Bol, ValDiaAtraso_Bol,
    ''' ValMultaAtraso_Bol), DataCorrecao_Bol, Empresa_bol, DataAlt_Bol, DataEnvioPorEmail_bol,
    ''' TipoCobranca_bol, DataReenvioPorEmail_bol, EmpresaPcb_bol, NumPcb_bol, TipoInsc_bol,
    ''' Ididc_bol, IdUnicoIntermediario_bol and IdUnicoCancelamento_bol.
    ''' </summary>
    Public Sub New()
        ' Besides the nullable-backed fields, every string property starts as Nothing, and every
        ' plain value-type property starts at its default: zero, False or DateTime.MinValue.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns all fields, so every nullable-backed property holds a value afterwards. A caller
    ''' with no value for one of them must still pass something, because Nothing for a Date or
    ''' Double parameter becomes that type's default, not an empty field.
    ''' </summary>
    Public Sub New(ByVal SeuNum_Bol As Long, _
                   ByVal Banco_Bol As Short, _
                   ByVal DataEmis_Bol As Date, _
                   ByVal DataGera_Bol As Date, _
                   ByVal NumArq_Bol As Integer, _
                   ByVal LocalPgto_Bol As String, _
                   ByVal NumDoc_Bol As String, _
                   ByVal Aceite_Bol As String, _
                   ByVal Especie_Bol As String, _
                   ByVal Carteira_Bol As String, _
                   ByVal EspecieDoc_Bol As String, _
                   ByVal AgCodCed_Bol As String, _
                   ByVal NossoNum_Bol As String, _
                   ByVal ValDesconto_Bol As Double, _
                   ByVal ValDeducao_Bol As Double, _
                   ByVal ValMoraMulta_Bol As Double, _
                   ByVal ValAcrescimo_Bol As Double, _
                   ByVal ValCobrado_Bol As Double, _
                   ByVal ValDoc_Bol As Double, _
                   ByVal Instrucao_Bol As String, _
                   ByVal CampoLivre_Bol As String, _
                   ByVal DataCorrecao_Bol As Date, _
                   ByVal UsoBanco_Bol As String, _
                   ByVal ClienteVen_Bol As Integer, _
                   ByVal DataVenc_bol As Date, _
                   ByVal ValDiaAtraso_Bol As Double, _
                   ByVal ValMultaAtraso_Bol As Double, _
                   ByVal Empresa_bol As Short, _
                   ByVal ContaBanco_bol As String, _
                   ByVal BoletoParcial_bol As Boolean, _
                   ByVal InstrucaoImp_bol As String, _
                   ByVal LinhaDigitavel_Bol As String, _
                   ByVal DataAlt_Bol As Date, _
                   ByVal CedenteRemessa_bol As String, _
                   ByVal EnviaPorEmail_bol As Boolean, _
                   ByVal DataEnvioPorEmail_bol As Date, _
                   ByVal TipoCobranca_bol As Byte, _
                   ByVal DataReenvioPorEmail_bol As Date, _
                   ByVal EmpresaPcb_bol As Short, _
                   ByVal NumPcb_bol As Integer, _
                   ByVal Origem_bol As Integer, _
                   ByVal Agencia_bol As String, _
                   ByVal Convenio_bol As String, _
                   ByVal TipoInsc_bol As Byte, _
                   ByVal CGC_bol As String, _
                   ByVal RegistroOnLine_Bol As Boolean, _
                   ByVal OrigemBoleto_bol As Byte, _
                   ByVal Ididc_bol As Long, _
                   ByVal BoletoBase64_bol As String, _
                   ByVal IdUnicoIntermediario_bol As Long, _
                   ByVal CodigoDeBarras_Bol As String, _
                   ByVal IdUnicoCancelamento_bol As Long)
        ' The assignments below call the Overridable setters. When a derived class overrides one,
        ' its override runs inside this constructor, before the derived class's own field
        ' initializers and constructor body have run.
        MyBase.New
        ' Each parameter has the same name as its property, so Me. is what picks the property.
        ' Without Me., each line would assign the parameter to itself and leave the field unset.
        Me.SeuNum_Bol = SeuNum_Bol
        Me.Banco_Bol = Banco_Bol
        Me.DataEmis_Bol = DataEmis_Bol
        Me.DataGera_Bol = DataGera_Bol
        Me.NumArq_Bol = NumArq_Bol
        Me.LocalPgto_Bol = LocalPgto_Bol
        Me.NumDoc_Bol = NumDoc_Bol
        Me.Aceite_Bol = Aceite_Bol
        Me.Especie_Bol = Especie_Bol
        Me.Carteira_Bol = Carteira_Bol
        Me.EspecieDoc_Bol = EspecieDoc_Bol
        Me.AgCodCed_Bol = AgCodCed_Bol
        Me.NossoNum_Bol = NossoNum_Bol
        ' The Double is widened into Nullable(Of Double), so even 0 marks the field as holding a
        ' value. For example, passing 0 here makes ValDesconto_Bol read back 0 later instead of
        ' throwing.
        Me.ValDesconto_Bol = ValDesconto_Bol
        Me.ValDeducao_Bol = ValDeducao_Bol
        Me.ValMoraMulta_Bol = ValMoraMulta_Bol
        Me.ValAcrescimo_Bol = ValAcrescimo_Bol
        Me.ValCobrado_Bol = ValCobrado_Bol
        Me.ValDoc_Bol = ValDoc_Bol
        Me.Instrucao_Bol = Instrucao_Bol
        Me.CampoLivre_Bol = CampoLivre_Bol
        ' The correction date is stored as a value even when it is DateTime.MinValue. Code that
        ' tests the field for presence therefore sees a date, and this constructor cannot express
        ' that there is no correction date.
        Me.DataCorrecao_Bol = DataCorrecao_Bol
        Me.UsoBanco_Bol = UsoBanco_Bol
        Me.ClienteVen_Bol = ClienteVen_Bol
        Me.DataVenc_bol = DataVenc_bol
        Me.ValDiaAtraso_Bol = ValDiaAtraso_Bol
        Me.ValMultaAtraso_Bol = ValMultaAtraso_Bol
        ' Short becomes Nullable(Of Int16). A 0 passed here is stored and read back as 0, not
        ' treated as missing.
        Me.Empresa_bol = Empresa_bol
        Me.ContaBanco_bol = ContaBanco_bol
        Me.BoletoParcial_bol = BoletoParcial_bol
        Me.InstrucaoImp_bol = InstrucaoImp_bol
        Me.LinhaDigitavel_Bol = LinhaDigitavel_Bol
        Me.DataAlt_Bol = DataAlt_Bol
        Me.CedenteRemessa_bol = CedenteRemessa_bol
        Me.EnviaPorEmail_bol = EnviaPorEmail_bol
        Me.DataEnvioPorEmail_bol = DataEnvioPorEmail_bol
        ' The Byte parameter fills a Nullable(Of Byte). After construction TipoCobranca_bol always
        ' reads without throwing, whatever value is passed.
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
        ' The three Long identifiers here and below fill Nullable(Of Int64) fields. Passing 0
        ' leaves them readable as 0 rather than empty.
        Me.Ididc_bol = Ididc_bol
        Me.BoletoBase64_bol = BoletoBase64_bol
        Me.IdUnicoIntermediario_bol = IdUnicoIntermediario_bol
        Me.CodigoDeBarras_Bol = CodigoDeBarras_Bol
        Me.IdUnicoCancelamento_bol = IdUnicoCancelamento_bol
    End Sub



    ''' <summary>
    ''' Backing fields are Protected, so derived classes can read and write them directly and
    ''' skip the overridable properties.
    ''' </summary>
    Protected _SeuNum_Bol As int64
    ''' <summary>
    ''' Long and Int64 are the same type in Visual Basic, so the constructor parameter passes
    ''' straight through with no conversion or overflow check.
    ''' </summary>
    Public Overridable Property SeuNum_Bol() As int64
        Get
            Return _SeuNum_Bol        
        End Get
        Set(ByVal Value As int64)
            _SeuNum_Bol = Value
        End Set
    End Property



    Protected _Banco_Bol As int16
    ''' <summary>
    ''' Int16 is Short, the same type the constructor parameter uses. A plain field like this reads
    ''' 0 when unset.
    ''' </summary>
    Public Overridable Property Banco_Bol() As int16
        Get
            Return _Banco_Bol        
        End Get
        Set(ByVal Value As int16)
            _Banco_Bol = Value
        End Set
    End Property



    ''' <summary>
    ''' The field is DateTime and the property is declared as Date. These are the same type in
    ''' Visual Basic, so nothing is converted. Unset, it reads as DateTime.MinValue rather than
    ''' throwing.
    ''' </summary>
    Protected _DataEmis_Bol As DateTime
    Public Overridable Property DataEmis_Bol() As date
        Get
            Return _DataEmis_Bol        
        End Get
        Set(ByVal Value As Date)
            _DataEmis_Bol = Value
        End Set
    End Property



    Protected _DataGera_Bol As DateTime
    ''' <summary>
    ''' Plain DateTime like DataEmis_Bol. An unset generation date cannot be told apart from an
    ''' assigned DateTime.MinValue.
    ''' </summary>
    Public Overridable Property DataGera_Bol() As date
        Get
            Return _DataGera_Bol        
        End Get
        Set(ByVal Value As Date)
            _DataGera_Bol = Value
        End Set
    End Property



    Protected _NumArq_Bol As int32
    ''' <summary>
    ''' Plain Int32, so it reads 0 when unset.
    ''' </summary>
    Public Overridable Property NumArq_Bol() As int32
        Get
            Return _NumArq_Bol        
        End Get
        Set(ByVal Value As int32)
            _NumArq_Bol = Value
        End Set
    End Property



    ''' <summary>
    ''' String setters store exactly what they receive, including Nothing or an empty string. None
    ''' of them trims, checks length or checks format.
    ''' </summary>
    Protected _LocalPgto_Bol As string
    Public Overridable Property LocalPgto_Bol() As string
        Get
            Return _LocalPgto_Bol        
        End Get
        Set(ByVal Value As string)
            _LocalPgto_Bol = Value
        End Set
    End Property



    Protected _NumDoc_Bol As string
    Public Overridable Property NumDoc_Bol() As string
        Get
            Return _NumDoc_Bol        
        End Get
        Set(ByVal Value As string)
            _NumDoc_Bol = Value
        End Set
    End Property



    Protected _Aceite_Bol As string
    Public Overridable Property Aceite_Bol() As string
        Get
            Return _Aceite_Bol        
        End Get
        Set(ByVal Value As string)
            _Aceite_Bol = Value
        End Set
    End Property



    Protected _Especie_Bol As string
    Public Overridable Property Especie_Bol() As string
        Get
            Return _Especie_Bol        
        End Get
        Set(ByVal Value As string)
            _Especie_Bol = Value
        End Set
    End Property



    Protected _Carteira_Bol As string
    Public Overridable Property Carteira_Bol() As string
        Get
            Return _Carteira_Bol        
        End Get
        Set(ByVal Value As string)
            _Carteira_Bol = Value
        End Set
    End Property



    Protected _EspecieDoc_Bol As string
    Public Overridable Property EspecieDoc_Bol() As string
        Get
            Return _EspecieDoc_Bol        
        End Get
        Set(ByVal Value As string)
            _EspecieDoc_Bol = Value
        End Set
    End Property



    Protected _AgCodCed_Bol As string
    Public Overridable Property AgCodCed_Bol() As string
        Get
            Return _AgCodCed_Bol        
        End Get
        Set(ByVal Value As string)
            _AgCodCed_Bol = Value
        End Set
    End Property



    Protected _NossoNum_Bol As string
    ''' <summary>
    ''' Stored independently of AgCodCed_Bol and Carteira_Bol. Nothing in this class derives it from
    ''' those values or checks it against them.
    ''' </summary>
    Public Overridable Property NossoNum_Bol() As string
        Get
            Return _NossoNum_Bol        
        End Get
        Set(ByVal Value As string)
            _NossoNum_Bol = Value
        End Set
    End Property



    ''' <summary>
    ''' Nullable storage behind a Double property. The getter throws while the field is empty
    ''' and cannot report a missing amount as zero. The setter always stores a value, so an
    ''' amount cannot be cleared once it is set. The same rule holds for every Nullable(Of
    ''' Double) amount below.
    ''' </summary>
    Protected _ValDesconto_Bol As Nullable(Of Double)
    Public Overridable Property ValDesconto_Bol() As double
        Get
            Return _ValDesconto_Bol.Value        
        End Get
        Set(ByVal Value As double)
            _ValDesconto_Bol = Value
        End Set
    End Property



    Protected _ValDeducao_Bol As Nullable(Of Double)
    Public Overridable Property ValDeducao_Bol() As double
        Get
            Return _ValDeducao_Bol.Value        
        End Get
        Set(ByVal Value As double)
            _ValDeducao_Bol = Value
        End Set
    End Property



    Protected _ValMoraMulta_Bol As Nullable(Of Double)
    Public Overridable Property ValMoraMulta_Bol() As double
        Get
            Return _ValMoraMulta_Bol.Value        
        End Get
        Set(ByVal Value As double)
            _ValMoraMulta_Bol = Value
        End Set
    End Property



    Protected _ValAcrescimo_Bol As Nullable(Of Double)
    Public Overridable Property ValAcrescimo_Bol() As double
        Get
            Return _ValAcrescimo_Bol.Value        
        End Get
        Set(ByVal Value As double)
            _ValAcrescimo_Bol = Value
        End Set
    End Property



    Protected _ValCobrado_Bol As Nullable(Of Double)
    Public Overridable Property ValCobrado_Bol() As double
        Get
            Return _ValCobrado_Bol.Value        
        End Get
        Set(ByVal Value As double)
            _ValCobrado_Bol = Value
        End Set
    End Property



    ''' <summary>
    ''' Each amount is stored on its own. Nothing here computes ValDoc_Bol or ValCobrado_Bol from
    ''' discounts, deductions or additions, so callers must keep the amounts consistent.
    ''' </summary>
    Protected _ValDoc_Bol As Nullable(Of Double)
    Public Overridable Property ValDoc_Bol() As double
        Get
            Return _ValDoc_Bol.Value        
        End Get
        Set(ByVal Value As double)
            _ValDoc_Bol = Value
        End Set
    End Property



    Protected _Instrucao_Bol As string
    ''' <summary>
    ''' Instrucao_Bol and InstrucaoImp_bol are separate strings. Setting one leaves the other
    ''' untouched.
    ''' </summary>
    Public Overridable Property Instrucao_Bol() As string
        Get
            Return _Instrucao_Bol        
        End Get
        Set(ByVal Value As string)
            _Instrucao_Bol = Value
        End Set
    End Property



    Protected _CampoLivre_Bol As string
    Public Overridable Property CampoLivre_Bol() As string
        Get
            Return _CampoLivre_Bol        
        End Get
        Set(ByVal Value As string)
            _CampoLivre_Bol = Value
        End Set
    End Property



    ''' <summary>
    ''' Throws on read until it is assigned. Check whether a correction date exists through code
    ''' that reads the field, not through this property.
    ''' </summary>
    Protected _DataCorrecao_Bol As Nullable(Of DateTime)
    Public Overridable Property DataCorrecao_Bol() As date
        Get
            Return _DataCorrecao_Bol.Value        
        End Get
        Set(ByVal Value As Date)
            _DataCorrecao_Bol = Value
        End Set
    End Property



    Protected _UsoBanco_Bol As string
    Public Overridable Property UsoBanco_Bol() As string
        Get
            Return _UsoBanco_Bol        
        End Get
        Set(ByVal Value As string)
            _UsoBanco_Bol = Value
        End Set
    End Property



    Protected _ClienteVen_Bol As int32
    ''' <summary>
    ''' Plain Int32. An unassigned value reads as 0 rather than throwing.
    ''' </summary>
    Public Overridable Property ClienteVen_Bol() As int32
        Get
            Return _ClienteVen_Bol        
        End Get
        Set(ByVal Value As int32)
            _ClienteVen_Bol = Value
        End Set
    End Property



    ''' <summary>
    ''' Not nullable, unlike DataCorrecao_Bol and DataAlt_Bol. An unset due date reads as the
    ''' default DateTime instead of throwing.
    ''' </summary>
    Protected _DataVenc_bol As DateTime
    Public Overridable Property DataVenc_bol() As date
        Get
            Return _DataVenc_bol        
        End Get
        Set(ByVal Value As Date)
            _DataVenc_bol = Value
        End Set
    End Property



    Protected _ValDiaAtraso_Bol As Nullable(Of Double)
    ''' <summary>
    ''' The per-day amount and the late fine amount below are plain stored values. This class
    ''' applies neither of them to DataVenc_bol or to any other date.
    ''' </summary>
    Public Overridable Property ValDiaAtraso_Bol() As double
        Get
            Return _ValDiaAtraso_Bol.Value        
        End Get
        Set(ByVal Value As double)
            _ValDiaAtraso_Bol = Value
        End Set
    End Property



    Protected _ValMultaAtraso_Bol As Nullable(Of Double)
    Public Overridable Property ValMultaAtraso_Bol() As double
        Get
            Return _ValMultaAtraso_Bol.Value        
        End Get
        Set(ByVal Value As double)
            _ValMultaAtraso_Bol = Value
        End Set
    End Property



    ''' <summary>
    ''' The field is Nullable(Of Int16) but the property type is Short, so it throws on read
    ''' until it is assigned. EmpresaPcb_bol and NumPcb_bol follow the same rule.
    ''' </summary>
    Protected _Empresa_bol As Nullable(Of Int16)
    Public Overridable Property Empresa_bol() As short
        Get
            Return _Empresa_bol.Value        
        End Get
        Set(ByVal Value As short)
            _Empresa_bol = Value
        End Set
    End Property



    Protected _ContaBanco_bol As string
    ''' <summary>
    ''' Stored apart from Agencia_bol and Banco_Bol. Nothing here checks that the three agree.
    ''' </summary>
    Public Overridable Property ContaBanco_bol() As string
        Get
            Return _ContaBanco_bol        
        End Get
        Set(ByVal Value As string)
            _ContaBanco_bol = Value
        End Set
    End Property



    ''' <summary>
    ''' A plain Boolean. Unset reads as False, so "not partial" and "never set" look the same.
    ''' </summary>
    Protected _BoletoParcial_bol As Boolean
    Public Overridable Property BoletoParcial_bol() As boolean
        Get
            Return _BoletoParcial_bol        
        End Get
        Set(ByVal Value As Boolean)
            _BoletoParcial_bol = Value
        End Set
    End Property



    Protected _InstrucaoImp_bol As string
    Public Overridable Property InstrucaoImp_bol() As string
        Get
            Return _InstrucaoImp_bol        
        End Get
        Set(ByVal Value As string)
            _InstrucaoImp_bol = Value
        End Set
    End Property



    Protected _LinhaDigitavel_Bol As string
    ''' <summary>
    ''' The digit line and CodigoDeBarras_Bol are stored separately. Neither is derived from the
    ''' other here, so updating one leaves the other unchanged.
    ''' </summary>
    Public Overridable Property LinhaDigitavel_Bol() As string
        Get
            Return _LinhaDigitavel_Bol        
        End Get
        Set(ByVal Value As string)
            _LinhaDigitavel_Bol = Value
        End Set
    End Property



    Protected _DataAlt_Bol As Nullable(Of DateTime)
    ''' <summary>
    ''' No setter in this class touches DataAlt_Bol, so changing other properties does not refresh
    ''' it. It throws on read until a caller assigns it directly or through the full constructor.
    ''' </summary>
    Public Overridable Property DataAlt_Bol() As date
        Get
            Return _DataAlt_Bol.Value        
        End Get
        Set(ByVal Value As Date)
            _DataAlt_Bol = Value
        End Set
    End Property



    Protected _CedenteRemessa_bol As string
    Public Overridable Property CedenteRemessa_bol() As string
        Get
            Return _CedenteRemessa_bol        
        End Get
        Set(ByVal Value As string)
            _CedenteRemessa_bol = Value
        End Set
    End Property



    Protected _EnviaPorEmail_bol As Boolean
    ''' <summary>
    ''' Plain Boolean, so an unset value reads as False.
    ''' </summary>
    Public Overridable Property EnviaPorEmail_bol() As boolean
        Get
            Return _EnviaPorEmail_bol        
        End Get
        Set(ByVal Value As Boolean)
            _EnviaPorEmail_bol = Value
        End Set
    End Property



    ''' <summary>
    ''' Throws on read until it is assigned. EnviaPorEmail_bol is a separate plain Boolean, and
    ''' nothing here keeps the two consistent.
    ''' </summary>
    Protected _DataEnvioPorEmail_bol As Nullable(Of DateTime)
    Public Overridable Property DataEnvioPorEmail_bol() As date
        Get
            Return _DataEnvioPorEmail_bol.Value        
        End Get
        Set(ByVal Value As Date)
            _DataEnvioPorEmail_bol = Value
        End Set
    End Property



    ''' <summary>
    ''' The field is Nullable(Of Byte), so the property throws until it is assigned.
    ''' OrigemBoleto_bol, by contrast, is a plain Byte and reads as zero when unset.
    ''' </summary>
    Protected _TipoCobranca_bol As Nullable(Of Byte)
    Public Overridable Property TipoCobranca_bol() As byte
        Get
            Return _TipoCobranca_bol.Value        
        End Get
        Set(ByVal Value As byte)
            _TipoCobranca_bol = Value
        End Set
    End Property



    Protected _DataReenvioPorEmail_bol As Nullable(Of DateTime)
    ''' <summary>
    ''' Throws on read until it is assigned. Nothing here compares it with DataEnvioPorEmail_bol or
    ''' requires it to come after that date.
    ''' </summary>
    Public Overridable Property DataReenvioPorEmail_bol() As date
        Get
            Return _DataReenvioPorEmail_bol.Value        
        End Get
        Set(ByVal Value As Date)
            _DataReenvioPorEmail_bol = Value
        End Set
    End Property



    Protected _EmpresaPcb_bol As Nullable(Of Int16)
    Public Overridable Property EmpresaPcb_bol() As short
        Get
            Return _EmpresaPcb_bol.Value        
        End Get
        Set(ByVal Value As short)
            _EmpresaPcb_bol = Value
        End Set
    End Property



    Protected _NumPcb_bol As Nullable(Of Int32)
    ''' <summary>
    ''' NumPcb_bol and EmpresaPcb_bol are stored independently. One can be set while the other stays
    ''' empty, and reading the empty one throws.
    ''' </summary>
    Public Overridable Property NumPcb_bol() As int32
        Get
            Return _NumPcb_bol.Value        
        End Get
        Set(ByVal Value As int32)
            _NumPcb_bol = Value
        End Set
    End Property



    Protected _Origem_bol As int32
    ''' <summary>
    ''' Plain Int32, unlike OrigemBoleto_bol, which is a plain Byte. Both read as 0 when unset.
    ''' </summary>
    Public Overridable Property Origem_bol() As int32
        Get
            Return _Origem_bol        
        End Get
        Set(ByVal Value As int32)
            _Origem_bol = Value
        End Set
    End Property



    Protected _Agencia_bol As string
    Public Overridable Property Agencia_bol() As string
        Get
            Return _Agencia_bol        
        End Get
        Set(ByVal Value As string)
            _Agencia_bol = Value
        End Set
    End Property



    Protected _Convenio_bol As string
    Public Overridable Property Convenio_bol() As string
        Get
            Return _Convenio_bol        
        End Get
        Set(ByVal Value As string)
            _Convenio_bol = Value
        End Set
    End Property



    Protected _TipoInsc_bol As Nullable(Of Byte)
    ''' <summary>
    ''' Throws on read until it is assigned. CGC_bol below is a separate string, and nothing checks
    ''' the two against each other.
    ''' </summary>
    Public Overridable Property TipoInsc_bol() As byte
        Get
            Return _TipoInsc_bol.Value        
        End Get
        Set(ByVal Value As byte)
            _TipoInsc_bol = Value
        End Set
    End Property



    Protected _CGC_bol As string
    Public Overridable Property CGC_bol() As string
        Get
            Return _CGC_bol        
        End Get
        Set(ByVal Value As string)
            _CGC_bol = Value
        End Set
    End Property



    Protected _RegistroOnLine_Bol As Boolean
    ''' <summary>
    ''' Plain Boolean, so an unset value reads as False and never throws.
    ''' </summary>
    Public Overridable Property RegistroOnLine_Bol() As boolean
        Get
            Return _RegistroOnLine_Bol        
        End Get
        Set(ByVal Value As Boolean)
            _RegistroOnLine_Bol = Value
        End Set
    End Property



    Protected _OrigemBoleto_bol As Byte
    Public Overridable Property OrigemBoleto_bol() As byte
        Get
            Return _OrigemBoleto_bol        
        End Get
        Set(ByVal Value As Byte)
            _OrigemBoleto_bol = Value
        End Set
    End Property



    ''' <summary>
    ''' The field is Nullable(Of Int64), so the property throws until it is assigned.
    ''' IdUnicoIntermediario_bol and IdUnicoCancelamento_bol behave the same way.
    ''' </summary>
    Protected _Ididc_bol As Nullable(Of Int64)
    Public Overridable Property Ididc_bol() As long
        Get
            Return _Ididc_bol.Value        
        End Get
        Set(ByVal Value As long)
            _Ididc_bol = Value
        End Set
    End Property



    Protected _BoletoBase64_bol As string
    ''' <summary>
    ''' Holds the string exactly as set. Nothing here decodes it or checks it as Base64, and the
    ''' whole string stays in memory with the record.
    ''' </summary>
    Public Overridable Property BoletoBase64_bol() As string
        Get
            Return _BoletoBase64_bol        
        End Get
        Set(ByVal Value As string)
            _BoletoBase64_bol = Value
        End Set
    End Property



    Protected _IdUnicoIntermediario_bol As Nullable(Of Int64)
    Public Overridable Property IdUnicoIntermediario_bol() As long
        Get
            Return _IdUnicoIntermediario_bol.Value        
        End Get
        Set(ByVal Value As long)
            _IdUnicoIntermediario_bol = Value
        End Set
    End Property



    Protected _CodigoDeBarras_Bol As string
    ''' <summary>
    ''' A plain string, so an unset value reads as Nothing. It is assigned independently of
    ''' LinhaDigitavel_Bol.
    ''' </summary>
    Public Overridable Property CodigoDeBarras_Bol() As string
        Get
            Return _CodigoDeBarras_Bol        
        End Get
        Set(ByVal Value As string)
            _CodigoDeBarras_Bol = Value
        End Set
    End Property



    Protected _IdUnicoCancelamento_bol As Nullable(Of Int64)
    Public Overridable Property IdUnicoCancelamento_bol() As long
        Get
            Return _IdUnicoCancelamento_bol.Value        
        End Get
        Set(ByVal Value As long)
            _IdUnicoCancelamento_bol = Value
        End Set
    End Property


#Region " Column Names Singleton "

    ''' <summary>
    ''' Private, unlike the Protected property fields, so derived classes reach it only through
    ''' ColumnNames. It starts as Nothing on every new record.
    ''' </summary>
    Private _colNames As _Boleto.BoletoColumnNames

    ''' <summary>
    ''' Created on the first call and reused afterwards. The cache belongs to this instance
    ''' only.
    ''' </summary>
    Public Function ColumnNames() As BoletoColumnNames
        ' For example, two calls on the same record return the same reference, so a.ColumnNames()
        ' Is a.ColumnNames() is True. Calls on two different records return two separate objects.
        If _colNames Is Nothing Then
            _colNames = New _Boleto.BoletoColumnNames()
        End If
        Return _colNames
    End Function
#End Region

End Class
