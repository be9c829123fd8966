' Maps the payment process integration document onto classes that XmlSerializer fills in: the root
' holds payment groups, and the nested classes carry taxes, tax-to-installment links, items,
' service items, installments, process parameters and additions or discounts. No class holds
' logic. Each element name is the property name unless the attribute gives one, so renaming a
' property changes the XML it reads or writes. Value-type members with no Specified partner cannot
' tell an absent element from a zero or default value. XmlRoot gives no namespace, so the elements
' are expected in the empty namespace.
Namespace ImportaDados

    ''' <summary>
    ''' The payment process integration document, read by XmlSerializer: one or more payment groups,
    ''' each with its processes and taxes. Optional elements come with a Specified flag, False when
    ''' the element was absent. Element order follows the Order values.
    ''' </summary>
    <Serializable(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.Xml.Serialization.XmlRootAttribute("ProcessoPagamentoIntegracao", IsNullable:=False)>
    Public Class ProcessoPagamentoIntegracao

        ''' <summary>
        ''' The explicit name makes each group a repeated tcProcessoPagamento element directly under
        ''' the root, with no wrapper element. The property starts as an empty list, so code that
        ''' walks it does not first need a Nothing check for a document with no groups.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("tcProcessoPagamento", Order:=0)>
        Public Property tcProcessoPagamento As New List(Of tcListaProcessoIntegracao)

    End Class

    ''' <summary>
    ''' Link of a tax to a process installment.
    ''' </summary>
    <Serializable(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    Public Class tcTributoVincProcIntegracao

        ''' <summary>
        ''' Int16 takes -32768 to 32767. A larger number in this element makes deserialization fail
        ''' instead of truncating the value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property Empresatvp As Int16

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property NumTritvp As Int32

        ''' <summary>
        ''' A Byte element accepts only 0 to 255. Any other text or number makes XmlSerializer throw
        ''' while reading.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property TipoTritvp As Byte

        ''' <summary>
        ''' When the element is absent, this string stays Nothing, not empty, because it has no
        ''' default and no Specified flag.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property ObraProctvp As String

        ''' <summary>
        ''' Together with Empresatvp, ObraProctvp and NumParcProctvp, this number has the same types
        ''' as the installment key in tcParcProcIntegracao (Empresa_Proc, ObraParcProc, Num_Proc,
        ''' NumParc_Proc). Matching one to the other is left to the code that consumes these
        ''' objects.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property NumProctvp As Int32

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property NumParcProctvp As Int16

    End Class

    ''' <summary>
    ''' A tax of the payment group, with the installments it is linked to.
    ''' </summary>
    <Serializable(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    Public Class tcTributoIntegracao

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property Empresatri As Int16

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property Numtri As Int32

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property Tipotri As Byte

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property LoteRegistrostri As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property Obstri As String

        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML. On reading, XmlSerializer sets it to True only
        ''' when Obstri was present. On writing, False drops the element even if Obstri holds text,
        ''' so code building a document must set both. The other Specified properties in this file
        ''' work the same way.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ObstriSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property CodPgtotri As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
        Public Property CodPgtoVariacaotri As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
        Public Property Statustri As Byte

        ''' <summary>
        ''' This element has no Specified flag. If it is missing, the property is left at
        ''' DateTime.MinValue instead of raising an error, so a caller that needs a real date has to
        ''' test for that value itself.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>
        Public Property DataComptri As DateTime

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>
        Public Property TipoIdenttri As tsTipoIdenttri

        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>
        Public Property Identtri As String

        ''' <summary>
        ''' Decimal keeps the written digits exactly. With ValJurotriSpecified, an absent element
        ''' (flag False) can be told apart from an explicit 0 (flag True, value 0).
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>
        Public Property ValJurotri As Decimal

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ValJurotriSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>
        Public Property ValMultatri As Decimal

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ValMultatriSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>
        Public Property ValCorrecaotri As Decimal

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ValCorrecaotriSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>
        Public Property LacreParcelatri As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property LacreParcelatriSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>
        Public Property Referenciatri As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ReferenciatriSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>
        Public Property DataVenctri As DateTime

        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>
        Public Property TipoImpostotri As Byte

        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>
        Public Property CodPestri As Int32

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CodPestriSpecified As Boolean

        ''' <summary>
        ''' The linked installments are repeated TributoVincProcIntegracao elements directly inside
        ''' the tax, with no wrapper. At Order 19 they come after all the scalar elements of the
        ''' tax. The list starts empty, so a tax with no links yields a list with no entries.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>
        Public Property TributoVincProcIntegracao As New List(Of tcTributoVincProcIntegracao)

    End Class

    ''' <summary>
    ''' A service item (planning link) of a process.
    ''' </summary>
    <Serializable(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    Public Class tcItensProcSiIntegracao

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property Empresaitsi As Int16

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property NumProcitsi As Int32

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property Obraitsi As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property InsumoProcitsi As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property Itemitsi As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property Proditsi As Int32

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
        Public Property Contratoitsi As Int32

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
        Public Property Servitsi As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>
        Public Property InsumoPLitsi As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>
        Public Property PLMesitsi As DateTime

        ''' <summary>
        ''' Quantity and price are kept as given. This class computes no total from them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>
        Public Property Qtdeitsi As Decimal

        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>
        Public Property Precoitsi As Decimal

    End Class

    ''' <summary>
    ''' An item of a process.
    ''' </summary>
    <Serializable(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    Public Class tcItensProcIntegracao

        ''' <summary>
        ''' Short is the same type as the Int16 used in the other classes, so both map to the same
        ''' XML short type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property Empresaitem As Short

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property NumProcitem As Integer

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property ObraProcitem As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property CodInsProcitem As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property QtdeProcitem As Decimal

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property ValUnitProcitem As Decimal

        ''' <summary>
        ''' SubTotalitem is read as written. Nothing here checks it against QtdeProcitem ×
        ''' ValUnitProcitem, so quantity 2 at 10.50 with a subtotal of 20 still deserializes without
        ''' error.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
        Public Property SubTotalitem As Decimal

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
        Public Property CategMovFinitem As String

    End Class

    ''' <summary>
    ''' An installment of a process.
    ''' </summary>
    <Serializable(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    Public Class tcParcProcIntegracao

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property Empresa_Proc As Short

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property Num_Proc As Integer

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property ObraParcProc As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property NumParc_Proc As Short

        ''' <summary>
        ''' Neither date of the installment has a Specified flag. A missing due date or payment date
        ''' reads as DateTime.MinValue.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property DtVencParcProc As Date

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property DtPagParcProc As Date

        ''' <summary>
        ''' This value and the two below are Double, unlike the Decimal amounts elsewhere in the
        ''' file. A value such as 0.1 is held as the nearest binary fraction, so sums over
        ''' installments can differ slightly from sums done in Decimal.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
        Public Property ValorParcProc As Double

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
        Public Property ProvParcProc As Byte

        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>
        Public Property ChqNomeProc As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>
        Public Property AcrescParcProc As Double

        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>
        Public Property descParcProc As Double

        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>
        Public Property ObsPagProc As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>
        Public Property ObsEntregProc As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>
        Public Property ObraFiscProc As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>
        Public Property EndEntrProc As String

        ''' <summary>
        ''' This is the first of several Specified flags in the installment. The earlier installment
        ''' elements have none, so only these later ones can be absent in a way the caller can
        ''' detect.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property EndEntrProcSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>
        Public Property EndPagProc As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property EndPagProcSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>
        Public Property HistLancProc As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property HistLancProcSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>
        Public Property CategMovFinProc As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CategMovFinProcSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>
        Public Property HistLancPagoProc As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property HistLancPagoProcSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>
        Public Property UsrConfDtProc As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property UsrConfDtProcSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>
        Public Property UsrConfVlProc As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property UsrConfVlProcSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=21)>
        Public Property UsrConfQdadeProc As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property UsrConfQdadeProcSpecified As Boolean

        ''' <summary>
        ''' BancoProc has no Specified flag. A missing element reads as 0, the same as an explicit
        ''' 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=22)>
        Public Property BancoProc As Integer

        <System.Xml.Serialization.XmlElementAttribute(Order:=23)>
        Public Property ContaProc As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=24)>
        Public Property ConvenioProc As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=25)>
        Public Property TipoChqProc As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=26)>
        Public Property EspecieDocproc As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property EspecieDocprocSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=27)>
        Public Property FormaPgtoproc As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property FormaPgtoprocSpecified As Boolean

        ''' <summary>
        ''' TipoPgtoproc is an optional Byte. Test TipoPgtoprocSpecified before trusting a 0 here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=28)>
        Public Property TipoPgtoproc As Byte

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property TipoPgtoprocSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=29)>
        Public Property CodigoBarraproc As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CodigoBarraprocSpecified As Boolean

        ''' <summary>
        ''' NovoBeneficiario is read only when present. Otherwise it stays 0 and
        ''' NovoBeneficiarioSpecified stays False.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=30)>
        Public Property NovoBeneficiario As Integer

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NovoBeneficiarioSpecified As Boolean

    End Class

    ''' <summary>
    ''' Parameters of a process (decimal places, department, comment, new beneficiary).
    ''' </summary>
    <Serializable(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    Public Class tcDadosProcParamIntegracao

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property EmpresaProcPar As Int16

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property NumProcProcPar As Integer

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property ObraProcPar As String

        ''' <summary>
        ''' The two decimal-place counts are Byte, so a negative value or one above 255 fails the
        ''' whole read. They are carried as given and applied to no value in this class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property CasaDecQtdeProcPar As Byte

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property CasaDecPrecoProcPar As Byte

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property CodDepartamentoProcPar As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
        Public Property ComentarioProcPar As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ComentarioProcParSpecified As Boolean

        ''' <summary>
        ''' BeneficiarioProcPar is optional, so BeneficiarioProcParSpecified is the only way to tell
        ''' a missing beneficiary from 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
        Public Property BeneficiarioProcPar As Integer

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property BeneficiarioProcParSpecified As Boolean

    End Class

    ''' <summary>
    ''' An addition or discount on a process installment.
    ''' </summary>
    <Serializable(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    Public Class tcAcrescDescProcIntegracao

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property Empresaacd As Short

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property Obraacd As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property NumProcacd As Integer

        ''' <summary>
        ''' NumProcacd and NumParcacd have the same types as Num_Proc and NumParc_Proc in
        ''' tcParcProcIntegracao. With Empresaacd and Obraacd, they place the addition or discount
        ''' on an installment.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property NumParcacd As Short

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property Numeroacd As Integer

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property Tipoacd As Integer

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
        Public Property Descricaoacd As String

        ''' <summary>
        ''' The amount is Decimal, while the installment totals (AcrescParcProc, descParcProc) are
        ''' Double. Comparing the two needs a conversion.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
        Public Property Valoracd As Decimal

        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>
        Public Property Capacd As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>
        Public Property HistLancacd As String

    End Class

End Namespace
