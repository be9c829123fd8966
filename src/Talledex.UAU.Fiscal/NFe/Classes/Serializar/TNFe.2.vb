' Maps an electronic-invoice document onto plain .NET objects that XmlSerializer can write and
' read, in the nfe XML namespace declared below. TNFe is the root. It holds a TNFeInfNFe, which in
' turn holds one child object or list per XML section, and TNFeInfNFeAvulsa is one of those
' sections. Every XML member has a companion Boolean named after it plus "Specified", and these
' flags all start False. XmlSerializer writes a member only when its flag is True and sets the
' flag when it reads the element, so callers must set both the value and the flag. A few extra
' properties carry in-memory data that never reaches the XML.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' XmlRoot names the document element "NFe" and XmlType puts the type in the same namespace.
    ''' IsNullable:=True means a Nothing root is written as an empty element marked xsi:nil rather
    ''' than omitted, and ComVisible(False) keeps the class out of COM type libraries.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/nfe"), _
     XmlRootAttribute("NFe", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=True), _
     System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TNFe
        ''' <summary>
        ''' The child starts as a ready empty instance, so callers can fill its members at once
        ''' without a Nothing check; it is still not written until infNFeSpecified is True.
        ''' </summary>
        Private _infNFe As TNFeInfNFe = New TNFeInfNFe
        ''' <summary>
        ''' Together with the property below, this forms XmlSerializer's Specified pattern: False on
        ''' serialization drops the infNFe element entirely, and the serializer sets it to True when
        ''' it reads an infNFe element.
        ''' </summary>
        Private _infNFeSpecified As Boolean = False
        Private _infNFeSupl As TNFeInfNFeSupl = New TNFeInfNFeSupl
        Private _infNFeSuplSpecified As Boolean = False
        ''' <summary>
        ''' These four fields back XmlIgnore properties, so they travel with the object in memory
        ''' but are neither written to nor read from the XML.
        ''' </summary>
        Private _Empresa_nf As Integer
        Private _EmpresaEscr_nf As Integer
        Private _Num_nf As Integer
        Private _NfEletronica_nf As Boolean
        ''' <summary>
        ''' The setter takes any instance, including Nothing, and does no checking; a Nothing value
        ''' with infNFeSpecified True yields no infNFe element.
        ''' </summary>
        Public Property infNFe() As TNFeInfNFe
            Get
                Return _infNFe
            End Get
            Set(ByVal value As TNFeInfNFe)
                _infNFe = value
            End Set
        End Property
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, while XmlSerializer still consults it by
        ''' its name suffix. Renaming either this property or infNFe breaks the pairing, and the
        ''' element is then always written.
        ''' </summary>
        <XmlIgnore()> Public Property infNFeSpecified() As Boolean
            Get
                Return _infNFeSpecified
            End Get
            Set(ByVal value As Boolean)
                _infNFeSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Gets its own flag, so this section can be present or absent independently of infNFe. For
        ''' example, infNFeSpecified True and infNFeSuplSpecified False writes only infNFe under
        ''' NFe.
        ''' </summary>
        Public Property infNFeSupl() As TNFeInfNFeSupl
            Get
                Return _infNFeSupl
            End Get
            Set(ByVal value As TNFeInfNFeSupl)
                _infNFeSupl = value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to False, so the pre-built empty infNFeSupl instance is never emitted unless a
        ''' caller opts in.
        ''' </summary>
        <XmlIgnore()> Public Property infNFeSuplSpecified() As Boolean
            Get
                Return _infNFeSuplSpecified
            End Get
            Set(ByVal value As Boolean)
                _infNFeSuplSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Because of XmlIgnore, a TNFe rebuilt by deserialization always has 0 here, and the
        ''' caller must repopulate it afterwards.
        ''' </summary>
        <XmlIgnore()> Public Property Empresa_nf() As Integer
            Get
                Return _Empresa_nf
            End Get
            Set(ByVal value As Integer)
                _Empresa_nf = value
            End Set
        End Property
        <XmlIgnore()> Public Property EmpresaEscr_nf() As Integer
            Get
                Return _EmpresaEscr_nf
            End Get
            Set(ByVal value As Integer)
                _EmpresaEscr_nf = value
            End Set
        End Property
        ''' <summary>
        ''' This value is in memory only. Like the other ignored integers, it is lost across a
        ''' serialize/deserialize round trip.
        ''' </summary>
        <XmlIgnore()> Public Property Num_nf() As Integer
            Get
                Return _Num_nf
            End Get
            Set(ByVal value As Integer)
                _Num_nf = value
            End Set
        End Property
        ''' <summary>
        ''' This Boolean is XmlIgnore and has no companion Specified flag, so it is purely
        ''' application state and defaults to False.
        ''' </summary>
        <XmlIgnore()> Public Property NfEletronica_nf() As Boolean
            Get
                Return _NfEletronica_nf
            End Get
            Set(ByVal value As Boolean)
                _NfEletronica_nf = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Has no XmlType attribute, so the type is described only by the property names and attributes
    ''' below. Each XML child or attribute is a value/Specified pair, and XmlSerializer writes them
    ''' in the order the properties are declared.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
Public Class TNFeInfNFe
        ''' <summary>
        ''' Most child sections start as empty instances, so code can write for example
        ''' ide.someField directly; whether ide appears in the output depends only on ideSpecified.
        ''' </summary>
        Private _ide As New TNFeInfNFeIde()
        Private _ideSpecified As Boolean = False
        Private _emit As New TNFeInfNFeEmit()
        Private _emitSpecified As Boolean = False
        Private _avulsa As New TNFeInfNFeAvulsa()
        Private _avulsaSpecified As Boolean = False
        Private _dest As New TNFeInfNFeDest()
        Private _destSpecified As Boolean = False
        Private _retirada As New TLocal()
        Private _retiradaSpecified As Boolean = False
        Private _entrega As New TLocal()
        Private _entregaSpecified As Boolean = False
        ''' <summary>
        ''' List fields start empty rather than Nothing, so callers can Add items straight away.
        ''' </summary>
        Private _autXML As New List(Of TNFeInfNFeAutXML)
        Private _autXMLSpecified As Boolean = False
        Private _det As New List(Of TNFeInfNFeDet)
        Private _detSpecified As Boolean = False
        Private _total As New TNFeInfNFeTotal()
        Private _totalSpecified As Boolean = False
        Private _transp As New TNFeInfNFeTransp()
        Private _transpSpecified As Boolean = False
        Private _cobr As New TNFeInfNFeCobr()
        Private _cobrSpecified As Boolean = False
        Private _pag As New List(Of TNFeInfNFePag)
        Private _pagSpecified As Boolean = False
        Private _infIntermed As New TNFeInfNFeInfIntermed
        Private _infIntermedSpecified As Boolean = False
        Private _infAdic As New TNFeInfNFeInfAdic
        Private _infAdicSpecified As Boolean = False
        Private _exporta As New TNFeInfNFeExporta
        Private _exportaSpecified As Boolean = False
        Private _compra As New TNFeInfNFeCompra
        Private _compraSpecified As Boolean = False
        Private _cana As New TNFeInfNFeCana
        Private _canaSpecified As Boolean = False
        Private _infRespTec As New TInfRespTec()
        Private _infRespTecSpecified As Boolean = False
        ''' <summary>
        ''' This field and _Id have no initializer and hold their type's default until assigned.
        ''' </summary>
        Private _versao As TVerNFe
        Private _versaoSpecified As Boolean = False
        Private _Id As String
        Private _IdSpecified As Boolean = False
        Private _infSolicNFF As New TInfSolicNFF
        Private _infSolicNFFSpecified As Boolean = False
        ''' <summary>
        ''' Unlike the section fields above it, this one has no initializer. It holds the default of
        ''' Tagropecuario until a caller assigns a value.
        ''' </summary>
        Private _agropecuario As Tagropecuario
        Private _agropecuarioSpecified As Boolean = False
        Public Property ide() As TNFeInfNFeIde
            Get
                Return _ide
            End Get
            Set(ByVal value As TNFeInfNFeIde)
                _ide = value
            End Set
        End Property
        ''' <summary>
        ''' Worked case: a caller fills ide but leaves ideSpecified False, and the serialized infNFe
        ''' then contains no ide element at all. Reading XML that has an ide element sets this flag
        ''' to True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ideSpecified() As Boolean
            Get
                Return _ideSpecified
            End Get
            Set(ByVal value As Boolean)
                _ideSpecified = value
            End Set
        End Property
        Public Property emit() As TNFeInfNFeEmit
            Get
                Return _emit
            End Get
            Set(ByVal value As TNFeInfNFeEmit)
                _emit = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property emitSpecified() As Boolean
            Get
                Return _emitSpecified
            End Get
            Set(ByVal value As Boolean)
                _emitSpecified = value
            End Set
        End Property
        Public Property avulsa() As TNFeInfNFeAvulsa
            Get
                Return _avulsa
            End Get
            Set(ByVal value As TNFeInfNFeAvulsa)
                _avulsa = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property avulsaSpecified() As Boolean
            Get
                Return _avulsaSpecified
            End Get
            Set(ByVal value As Boolean)
                _avulsaSpecified = value
            End Set
        End Property
        Public Property dest() As TNFeInfNFeDest
            Get
                Return _dest
            End Get
            Set(ByVal value As TNFeInfNFeDest)
                _dest = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property destSpecified() As Boolean
            Get
                Return _destSpecified
            End Get
            Set(ByVal value As Boolean)
                _destSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' retirada and entrega share the TLocal type but have separate initial instances, so
        ''' filling one does not change the other.
        ''' </summary>
        Public Property retirada() As TLocal
            Get
                Return _retirada
            End Get
            Set(ByVal value As TLocal)
                _retirada = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property retiradaSpecified() As Boolean
            Get
                Return _retiradaSpecified
            End Get
            Set(ByVal value As Boolean)
                _retiradaSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Assigning the same TLocal object to both retirada and entrega would make the two share
        ''' it, and a change through either property would then show in both.
        ''' </summary>
        Public Property entrega() As TLocal
            Get
                Return _entrega
            End Get
            Set(ByVal value As TLocal)
                _entrega = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property entregaSpecified() As Boolean
            Get
                Return _entregaSpecified
            End Get
            Set(ByVal value As Boolean)
                _entregaSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' XmlElement on a list makes XmlSerializer write each item as a sibling autXML element
        ''' with no wrapper. Three items give three consecutive autXML elements, and an empty list
        ''' writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("autXML")> _
        Public Property autXML() As List(Of TNFeInfNFeAutXML)
            Get
                Return _autXML
            End Get
            Set(ByVal value As List(Of TNFeInfNFeAutXML))
                _autXML = value
            End Set
        End Property
        ''' <summary>
        ''' This flag governs the whole autXML list. When it is False, no item is written however
        ''' many the list holds.
        ''' </summary>
        <XmlIgnore()> _
        Public Property autXMLSpecified() As Boolean
            Get
                Return _autXMLSpecified
            End Get
            Set(ByVal value As Boolean)
                _autXMLSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Items serialize in list order as repeated det elements directly under infNFe. Reordering
        ''' the list reorders the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("det")> _
        Public Property det() As List(Of TNFeInfNFeDet)
            Get
                Return _det
            End Get
            Set(ByVal value As List(Of TNFeInfNFeDet))
                _det = value
            End Set
        End Property
        ''' <summary>
        ''' If det items are added but this flag stays False, the output has no det elements.
        ''' </summary>
        <XmlIgnore()> _
        Public Property detSpecified() As Boolean
            Get
                Return _detSpecified
            End Get
            Set(ByVal value As Boolean)
                _detSpecified = value
            End Set
        End Property
        Public Property total() As TNFeInfNFeTotal
            Get
                Return _total
            End Get
            Set(ByVal value As TNFeInfNFeTotal)
                _total = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property totalSpecified() As Boolean
            Get
                Return _totalSpecified
            End Get
            Set(ByVal value As Boolean)
                _totalSpecified = value
            End Set
        End Property
        Public Property transp() As TNFeInfNFeTransp
            Get
                Return _transp
            End Get
            Set(ByVal value As TNFeInfNFeTransp)
                _transp = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property transpSpecified() As Boolean
            Get
                Return _transpSpecified
            End Get
            Set(ByVal value As Boolean)
                _transpSpecified = value
            End Set
        End Property
        Public Property cobr() As TNFeInfNFeCobr
            Get
                Return _cobr
            End Get
            Set(ByVal value As TNFeInfNFeCobr)
                _cobr = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property cobrSpecified() As Boolean
            Get
                Return _cobrSpecified
            End Get
            Set(ByVal value As Boolean)
                _cobrSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Follows the same flattened-list rule as autXML and det: each list entry becomes its own
        ''' pag element.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("pag")> _
        Public Property pag() As List(Of TNFeInfNFePag)
            Get
                Return _pag
            End Get
            Set(ByVal value As List(Of TNFeInfNFePag))
                _pag = value
            End Set
        End Property
        ''' <summary>
        ''' Reading XML that contains at least one pag element sets this to True and fills the list.
        ''' </summary>
        <XmlIgnore()> _
        Public Property pagSpecified() As Boolean
            Get
                Return _pagSpecified
            End Get
            Set(ByVal value As Boolean)
                _pagSpecified = value
            End Set
        End Property
        Public Property infIntermed() As TNFeInfNFeInfIntermed
            Get
                Return _infIntermed
            End Get
            Set(ByVal value As TNFeInfNFeInfIntermed)
                _infIntermed = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property infIntermedSpecified() As Boolean
            Get
                Return _infIntermedSpecified
            End Get
            Set(ByVal value As Boolean)
                _infIntermedSpecified = value
            End Set
        End Property
        Public Property infAdic() As TNFeInfNFeInfAdic
            Get
                Return _infAdic
            End Get
            Set(ByVal value As TNFeInfNFeInfAdic)
                _infAdic = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property infAdicSpecified() As Boolean
            Get
                Return _infAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                _infAdicSpecified = value
            End Set
        End Property
        Public Property exporta() As TNFeInfNFeExporta
            Get
                Return _exporta
            End Get
            Set(ByVal value As TNFeInfNFeExporta)
                _exporta = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property exportaSpecified() As Boolean
            Get
                Return _exportaSpecified
            End Get
            Set(ByVal value As Boolean)
                _exportaSpecified = value
            End Set
        End Property
        Public Property compra() As TNFeInfNFeCompra
            Get
                Return _compra
            End Get
            Set(ByVal value As TNFeInfNFeCompra)
                _compra = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property compraSpecified() As Boolean
            Get
                Return _compraSpecified
            End Get
            Set(ByVal value As Boolean)
                _compraSpecified = value
            End Set
        End Property
        Public Property cana() As TNFeInfNFeCana
            Get
                Return _cana
            End Get
            Set(ByVal value As TNFeInfNFeCana)
                _cana = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property canaSpecified() As Boolean
            Get
                Return _canaSpecified
            End Get
            Set(ByVal value As Boolean)
                _canaSpecified = value
            End Set
        End Property
        Public Property infRespTec() As TInfRespTec
            Get
                Return _infRespTec
            End Get
            Set(ByVal value As TInfRespTec)
                _infRespTec = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property infRespTecSpecified() As Boolean
            Get
                Return _infRespTecSpecified
            End Get
            Set(ByVal value As Boolean)
                _infRespTecSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Written as an attribute of the infNFe element, not as a child element, and only when
        ''' versaoSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property versao() As TVerNFe
            Get
                Return _versao
            End Get
            Set(ByVal value As TVerNFe)
                _versao = value
            End Set
        End Property
        ''' <summary>
        ''' If this stays False, the versao attribute is left out even though _versao holds a value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property versaoSpecified() As Boolean
            Get
                Return _versaoSpecified
            End Get
            Set(ByVal value As Boolean)
                _versaoSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' DataType "ID" types the attribute as xs:ID, whose lexical form is an XML name. The value
        ''' is used exactly as assigned, with no formatting applied here.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property Id() As String
            Get
                Return _Id
            End Get
            Set(ByVal value As String)
                _Id = value
            End Set
        End Property
        ''' <summary>
        ''' With IdSpecified False the Id attribute is omitted, so callers that rely on it must set
        ''' this flag along with Id.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IdSpecified() As Boolean
            Get
                Return _IdSpecified
            End Get
            Set(ByVal value As Boolean)
                _IdSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as an empty instance like most sections and is written only when
        ''' infSolicNFFSpecified is True.
        ''' </summary>
        Public Property infSolicNFF() As TInfSolicNFF
            Get
                Return _infSolicNFF
            End Get
            Set(ByVal value As TInfSolicNFF)
                _infSolicNFF = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property infSolicNFFSpecified() As Boolean
            Get
                Return _infSolicNFFSpecified
            End Get
            Set(ByVal value As Boolean)
                _infSolicNFFSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' The setter stores whatever is given. Because the field has no initializer, a caller must
        ''' assign a value here before setting members on it.
        ''' </summary>
        Public Property agropecuario() As Tagropecuario
            Get
                Return _agropecuario
            End Get
            Set(ByVal value As Tagropecuario)
                _agropecuario = value
            End Set
        End Property
        ''' <summary>
        ''' Writing agropecuario requires both an assigned value and this flag set to True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property agropecuarioSpecified() As Boolean
            Get
                Return _agropecuarioSpecified
            End Get
            Set(ByVal value As Boolean)
                _agropecuarioSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds one section's fields, all of them optional. Every field has its own value/Specified
    ''' pair, so each can be written or left out one by one, and a new instance writes no child
    ''' elements.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
   Public Class TNFeInfNFeAvulsa
        ''' <summary>
        ''' All the text fields start as Nothing and are written exactly as stored. Length, digit
        ''' and format rules are left to the caller.
        ''' </summary>
        Private _CNPJ As String
        Private _CNPJSpecified As Boolean = False
        Private _xOrgao As String
        Private _xOrgaoSpecified As Boolean = False
        Private _matr As String
        Private _matrSpecified As Boolean = False
        Private _xAgente As String
        ''' <summary>
        ''' Each Specified flag here is independent. Setting xAgente without xAgenteSpecified leaves
        ''' that element out even if other fields in this section are written.
        ''' </summary>
        Private _xAgenteSpecified As Boolean = False
        Private _fone As String
        Private _foneSpecified As Boolean = False
        ''' <summary>
        ''' UF is the only non-string field in this class. Its Specified flag controls output the
        ''' same way as for the strings.
        ''' </summary>
        Private _UF As TUf
        Private _UFSpecified As Boolean = False
        Private _nDAR As String
        Private _nDARSpecified As Boolean = False
        ''' <summary>
        ''' dEmi is held as a String, so the caller chooses the date text, which is written
        ''' unchanged. A value such as "2020-01-31" stays exactly as given.
        ''' </summary>
        Private _dEmi As String
        Private _dEmiSpecified As Boolean = False
        ''' <summary>
        ''' vDAR is also a String, so the number format, such as the decimal separator and the count
        ''' of decimal places, is whatever the caller supplies.
        ''' </summary>
        Private _vDAR As String
        Private _vDARSpecified As Boolean = False
        Private _repEmi As String
        Private _repEmiSpecified As Boolean = False
        Private _dPag As String
        Private _dPagSpecified As Boolean = False
        Public Property CNPJ() As String
            Get
                Return _CNPJ
            End Get
            Set(ByVal value As String)
                _CNPJ = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property CNPJSpecified() As Boolean
            Get
                Return _CNPJSpecified
            End Get
            Set(ByVal value As Boolean)
                _CNPJSpecified = value
            End Set
        End Property
        Public Property xOrgao() As String
            Get
                Return _xOrgao
            End Get
            Set(ByVal value As String)
                _xOrgao = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property xOrgaoSpecified() As Boolean
            Get
                Return _xOrgaoSpecified
            End Get
            Set(ByVal value As Boolean)
                _xOrgaoSpecified = value
            End Set
        End Property
        Public Property matr() As String
            Get
                Return _matr
            End Get
            Set(ByVal value As String)
                _matr = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property matrSpecified() As Boolean
            Get
                Return _matrSpecified
            End Get
            Set(ByVal value As Boolean)
                _matrSpecified = value
            End Set
        End Property
        Public Property xAgente() As String
            Get
                Return _xAgente
            End Get
            Set(ByVal value As String)
                _xAgente = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property xAgenteSpecified() As Boolean
            Get
                Return _xAgenteSpecified
            End Get
            Set(ByVal value As Boolean)
                _xAgenteSpecified = value
            End Set
        End Property
        Public Property fone() As String
            Get
                Return _fone
            End Get
            Set(ByVal value As String)
                _fone = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property foneSpecified() As Boolean
            Get
                Return _foneSpecified
            End Get
            Set(ByVal value As Boolean)
                _foneSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' If UFSpecified is left False, the element is omitted even though UF always holds some
        ''' value of TUf.
        ''' </summary>
        Public Property UF() As TUf
            Get
                Return _UF
            End Get
            Set(ByVal value As TUf)
                _UF = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property UFSpecified() As Boolean
            Get
                Return _UFSpecified
            End Get
            Set(ByVal value As Boolean)
                _UFSpecified = value
            End Set
        End Property
        Public Property nDAR() As String
            Get
                Return _nDAR
            End Get
            Set(ByVal value As String)
                _nDAR = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property nDARSpecified() As Boolean
            Get
                Return _nDARSpecified
            End Get
            Set(ByVal value As Boolean)
                _nDARSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' On deserialization this receives the raw element text, and dEmiSpecified is set to True
        ''' when the element is present.
        ''' </summary>
        Public Property dEmi() As String
            Get
                Return _dEmi
            End Get
            Set(ByVal value As String)
                _dEmi = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property dEmiSpecified() As Boolean
            Get
                Return _dEmiSpecified
            End Get
            Set(ByVal value As Boolean)
                _dEmiSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Because no numeric conversion happens here, reading XML keeps vDAR's text exactly,
        ''' including any leading zeros.
        ''' </summary>
        Public Property vDAR() As String
            Get
                Return _vDAR
            End Get
            Set(ByVal value As String)
                _vDAR = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property vDARSpecified() As Boolean
            Get
                Return _vDARSpecified
            End Get
            Set(ByVal value As Boolean)
                _vDARSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' repEmi follows the same String pattern and is written only when repEmiSpecified is True.
        ''' </summary>
        Public Property repEmi() As String
            Get
                Return _repEmi
            End Get
            Set(ByVal value As String)
                _repEmi = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property repEmiSpecified() As Boolean
            Get
                Return _repEmiSpecified
            End Get
            Set(ByVal value As Boolean)
                _repEmiSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' dPag is held as text like dEmi. Its presence is governed solely by dPagSpecified.
        ''' </summary>
        Public Property dPag() As String
            Get
                Return _dPag
            End Get
            Set(ByVal value As String)
                _dPag = value
            End Set
        End Property
        ''' <summary>
        ''' This is the last Specified flag of the section. Like the others, it defaults to False,
        ''' so a new instance writes nothing for dPag until it is set.
        ''' </summary>
        <XmlIgnore()> _
        Public Property dPagSpecified() As Boolean
            Get
                Return _dPagSpecified
            End Get
            Set(ByVal value As Boolean)
                _dPagSpecified = value
            End Set
        End Property
    End Class


End Namespace
