' Plain data classes that XmlSerializer maps to and from XML in namespace NFe; they store values
' and do nothing else. The request types hold only strings, so callers must format every number
' and date themselves. The response types use Boolean, SByte, Short, Integer, Long, Double and
' nullable Date, so parsing and range checks happen when XML is read. XML_Notas holds an array of
' Reg20Item records, each with its own Reg30Item array, plus one Reg90 record, and each Out type
' pairs a Retorno flag with a Messages array. Element names come from the property names, so
' renaming or re-casing a property changes the XML that is written and expected.
Imports System.Xml.Serialization

Namespace WsGenererativa
''' <summary>
''' XmlType has no TypeName here, so the XML type name is the class name. Serializable lets runtime
''' serializers copy the private backing fields. DebuggerStepThrough makes the debugger step over
''' these one-line accessors. None of the setters below validates anything, so ranges are enforced
''' only when XML text is parsed into these fields.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="NFe")>  _
Public Class SDT_ConsultaProtocoloOut
    
    ''' <summary>
    ''' Boolean value type with no Specified companion, so the serializer always writes it as true
    ''' or false. When the element is missing on read, it stays False, which cannot be told apart
    ''' from an explicit false.
    ''' </summary>
    Private retornoField As Boolean
    
    ''' <summary>
    ''' SByte holds only -128 to 127. Element text outside that range, such as 200, makes
    ''' deserialization throw rather than wrap.
    ''' </summary>
    Private prtXStsField As SByte
    
    ''' <summary>
    ''' A Nothing string is left out of the output entirely, because no IsNullable is set on this
    ''' member. An empty string instead produces an empty element.
    ''' </summary>
    Private prtCSerRpsField As String
    
    ''' <summary>
    ''' Long parsing needs whole-number text. An empty element or a value with a decimal part, such
    ''' as 12.0, fails to read instead of becoming 0.
    ''' </summary>
    Private prtCRps_1Field As Long
    
    Private prtCRps_2Field As Long
    
    ''' <summary>
    ''' Nullable so that an absent or nil start value can be told apart from a real date. See the
    ''' IsNullable attribute on PrtLPrcIni.
    ''' </summary>
    Private prtLPrcIniField As System.Nullable(Of Date)
    
    Private prtLFinGrvField As System.Nullable(Of Date)
    
    Private pnfCNfe_1Field As Integer
    
    ''' <summary>
    ''' The casing differs from PnfCNfe_1 (Cnfe against CNfe). XML names are case-sensitive, so each
    ''' casing must match exactly the element being exchanged.
    ''' </summary>
    Private pnfCnfe_2Field As Integer
    
    ''' <summary>
    ''' Each entry is an SDT_ConsultaProtocoloOutMessage. The field stays Nothing, not an empty
    ''' array, when the response has no Messages element.
    ''' </summary>
    Private messagesField() As SDT_ConsultaProtocoloOutMessage
    
    Public Property Retorno() As Boolean
        Get
            Return Me.retornoField
        End Get
        Set
            Me.retornoField = value
        End Set
    End Property
    
    Public Property PrtXSts() As SByte
        Get
            Return Me.prtXStsField
        End Get
        Set
            Me.prtXStsField = value
        End Set
    End Property
    
    Public Property PrtCSerRps() As String
        Get
            Return Me.prtCSerRpsField
        End Get
        Set
            Me.prtCSerRpsField = value
        End Set
    End Property
    
    Public Property PrtCRps_1() As Long
        Get
            Return Me.prtCRps_1Field
        End Get
        Set
            Me.prtCRps_1Field = value
        End Set
    End Property
    
    Public Property PrtCRps_2() As Long
        Get
            Return Me.prtCRps_2Field
        End Get
        Set
            Me.prtCRps_2Field = value
        End Set
    End Property
    
    ''' <summary>
    ''' With IsNullable:=true, a Nothing value is written as an element marked xsi:nil="true"
    ''' instead of being dropped. An incoming nil element reads back as Nothing. Without a DataType,
    ''' the value is written as a full xs:dateTime, time of day included.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property PrtLPrcIni() As System.Nullable(Of Date)
        Get
            Return Me.prtLPrcIniField
        End Get
        Set
            Me.prtLPrcIniField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Nil handling is the same as for PrtLPrcIni. The two dates are independent, so one can be
    ''' Nothing while the other holds a value, and nothing here checks that the end is after the
    ''' start.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property PrtLFinGrv() As System.Nullable(Of Date)
        Get
            Return Me.prtLFinGrvField
        End Get
        Set
            Me.prtLFinGrvField = value
        End Set
    End Property
    
    Public Property PnfCNfe_1() As Integer
        Get
            Return Me.pnfCNfe_1Field
        End Get
        Set
            Me.pnfCNfe_1Field = value
        End Set
    End Property
    
    Public Property PnfCnfe_2() As Integer
        Get
            Return Me.pnfCnfe_2Field
        End Get
        Set
            Me.pnfCnfe_2Field = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlArrayItem makes the array appear as a Messages wrapper with one Message child per entry.
    ''' With IsNullable:=false, a Nothing entry gets no nil placeholder. If the wrapper is absent,
    ''' the property stays Nothing, so check it before looping.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("Message", IsNullable:=false)>  _
    Public Property Messages() As SDT_ConsultaProtocoloOutMessage()
        Get
            Return Me.messagesField
        End Get
        Set
            Me.messagesField = value
        End Set
    End Property
    
End Class

''' <summary>
''' The dotted TypeName only names the XML type. The element carrying this record is named by the
''' Reg90 property of SDT_ConsultaNotasProtocoloOutXML_Notas, so changing the TypeName does not
''' rename that element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(TypeName:="SDT_ConsultaNotasProtocoloOut.XML_Notas.Reg90", [Namespace]:="NFe")>  _
Public Class SDT_ConsultaNotasProtocoloOutXML_NotasReg90
    
    ''' <summary>
    ''' Counts are Integer, so the element text must be a whole number. Text like 3.0 fails to
    ''' parse, and a missing element leaves 0.
    ''' </summary>
    Private qtdRegNormalField As Integer
    
    ''' <summary>
    ''' Amounts are Double and are read and written through XmlConvert, which uses a dot as the
    ''' decimal separator whatever the thread culture. So 1234.56 reads as 1234.56 on any machine,
    ''' while 1234,56 fails to parse.
    ''' </summary>
    Private valorNFSField As Double
    
    Private valorISSField As Double
    
    Private valorDedField As Double
    
    Private valorIssRetField As Double
    
    Private qtdReg30Field As Integer
    
    ''' <summary>
    ''' Doubles hold binary fractions, so totals computed from these amounts can differ in the last
    ''' digits from decimal arithmetic. For example, 0.1 + 0.2 yields 0.30000000000000004.
    ''' </summary>
    Private valorTributosField As Double
    
    Public Property QtdRegNormal() As Integer
        Get
            Return Me.qtdRegNormalField
        End Get
        Set
            Me.qtdRegNormalField = value
        End Set
    End Property
    
    ''' <summary>
    ''' When written back, a Double loses trailing zeros: a value read from 1500.00 goes out as
    ''' 1500.
    ''' </summary>
    Public Property ValorNFS() As Double
        Get
            Return Me.valorNFSField
        End Get
        Set
            Me.valorNFSField = value
        End Set
    End Property
    
    Public Property ValorISS() As Double
        Get
            Return Me.valorISSField
        End Get
        Set
            Me.valorISSField = value
        End Set
    End Property
    
    Public Property ValorDed() As Double
        Get
            Return Me.valorDedField
        End Get
        Set
            Me.valorDedField = value
        End Set
    End Property
    
    Public Property ValorIssRet() As Double
        Get
            Return Me.valorIssRetField
        End Get
        Set
            Me.valorIssRetField = value
        End Set
    End Property
    
    Public Property QtdReg30() As Integer
        Get
            Return Me.qtdReg30Field
        End Get
        Set
            Me.qtdReg30Field = value
        End Set
    End Property
    
    Public Property ValorTributos() As Double
        Get
            Return Me.valorTributosField
        End Get
        Set
            Me.valorTributosField = value
        End Set
    End Property
    
End Class

''' <summary>
''' One entry of a Reg20Item's Reg30 array: a string code plus a Double rate and a Double amount.
''' Nothing here ties TributoValor to TributoAliquota, so any relation between them exists only in
''' the data received.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(TypeName:="SDT_ConsultaNotasProtocoloOut.XML_Notas.Reg20Item.Reg30Item", [Namespace]:="NFe")>  _
Public Class SDT_ConsultaNotasProtocoloOutXML_NotasReg20ItemReg30Item
    
    Private tributoSiglaField As String
    
    ''' <summary>
    ''' Parsed as Double with invariant formatting, like the other amounts, so a rate such as 2.5
    ''' must arrive with a dot.
    ''' </summary>
    Private tributoAliquotaField As Double
    
    Private tributoValorField As Double
    
    Public Property TributoSigla() As String
        Get
            Return Me.tributoSiglaField
        End Get
        Set
            Me.tributoSiglaField = value
        End Set
    End Property
    
    Public Property TributoAliquota() As Double
        Get
            Return Me.tributoAliquotaField
        End Get
        Set
            Me.tributoAliquotaField = value
        End Set
    End Property
    
    Public Property TributoValor() As Double
        Get
            Return Me.tributoValorField
        End Get
        Set
            Me.tributoValorField = value
        End Set
    End Property
    
End Class

''' <summary>
''' One record in XML_Notas.Reg20. Numbers are typed (Integer, Double, SByte), but every date-like
''' value is kept as a raw String, so those texts are never parsed or checked here.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(TypeName:="SDT_ConsultaNotasProtocoloOut.XML_Notas.Reg20Item", [Namespace]:="NFe")>  _
Public Class SDT_ConsultaNotasProtocoloOutXML_NotasReg20Item
    
    Private tipoNfField As String
    
    ''' <summary>
    ''' Integer, so the number must be whole-number text within Integer range. Leading zeros in the
    ''' text are not kept once it is read.
    ''' </summary>
    Private numNfField As Integer
    
    Private serNfField As String
    
    ''' <summary>
    ''' Kept as String, so the date text is stored exactly as received. Parsing it, with its format
    ''' and culture, falls to whoever reads the property.
    ''' </summary>
    Private dtEmiNfField As String
    
    Private dtHrGerNfField As String
    
    Private codVernfField As String
    
    Private numRpsField As Integer
    
    Private serRpsField As String
    
    Private dtEmiRpsField As String
    
    Private tipoCpfCnpjPreField As String
    
    Private cpfCnpjPreField As String
    
    Private razSocPreField As String
    
    Private logPreField As String
    
    Private numEndPreField As String
    
    Private complEndPreField As String
    
    Private bairroPreField As String
    
    Private munPreField As String
    
    Private siglaUFPreField As String
    
    ''' <summary>
    ''' As an Integer, this value loses leading zeros: element text 01234567 reads as 1234567 and is
    ''' written back as 1234567. Text with a dash or other separator fails to parse.
    ''' </summary>
    Private cepPreField As Integer
    
    Private emailPreField As String
    
    Private tipoTribPreField As String
    
    Private dtAdeSNField As String
    
    ''' <summary>
    ''' A Double rate, read with a dot as decimal separator. A missing element leaves 0, which
    ''' cannot be told apart from an explicit zero.
    ''' </summary>
    Private alqIssSNField As Double
    
    ''' <summary>
    ''' SByte, limited to -128 to 127 like PrtXSts. Text outside that range makes reading the whole
    ''' response fail.
    ''' </summary>
    Private sitNfField As SByte
    
    Private dataCncNfField As String
    
    Private motivoCncNfField As String
    
    Private tipoCpfCnpjTomField As String
    
    Private cpfCnpjTomField As String
    
    Private razSocTomField As String
    
    Private logTomField As String
    
    Private numEndTomField As String
    
    Private complEndTomField As String
    
    Private bairroTomField As String
    
    Private munTomField As String
    
    Private siglaUFTomField As String
    
    ''' <summary>
    ''' Same Integer handling as CepPre: leading zeros in the incoming text are dropped.
    ''' </summary>
    Private cepTomField As Integer
    
    ''' <summary>
    ''' The property is spelled EMailTom, while the provider record uses EmailPre. Element names
    ''' follow each spelling exactly.
    ''' </summary>
    Private eMailTomField As String
    
    Private logLocPreField As String
    
    Private numEndLocPreField As String
    
    Private complEndLocPreField As String
    
    Private bairroLocPreField As String
    
    Private munLocPreField As String
    
    ''' <summary>
    ''' Lower-case p in SiglaUFLocpre. Because XML names are case-sensitive, the element must be
    ''' spelled that way.
    ''' </summary>
    Private siglaUFLocpreField As String
    
    ''' <summary>
    ''' Integer, like CepPre and CepTom, so the same leading-zero loss applies.
    ''' </summary>
    Private cepLocPreField As Integer
    
    Private codSrvField As String
    
    Private discrSrvField As String
    
    ''' <summary>
    ''' This and the amounts below are Double. The serializer just carries whatever values arrive,
    ''' and nothing here relates VlBasCalc, AlqIss and VlIss to each other.
    ''' </summary>
    Private vlNFSField As Double
    
    Private vlDedField As Double
    
    Private discrDedField As String
    
    Private vlBasCalcField As Double
    
    Private alqIssField As Double
    
    Private vlIssField As Double
    
    Private vlIssRetField As Double
    
    ''' <summary>
    ''' Holds this record's Reg30Item entries. It is Nothing when the response has no Reg30 element
    ''' for the record.
    ''' </summary>
    Private reg30Field() As SDT_ConsultaNotasProtocoloOutXML_NotasReg20ItemReg30Item
    
    Public Property TipoNf() As String
        Get
            Return Me.tipoNfField
        End Get
        Set
            Me.tipoNfField = value
        End Set
    End Property
    
    Public Property NumNf() As Integer
        Get
            Return Me.numNfField
        End Get
        Set
            Me.numNfField = value
        End Set
    End Property
    
    Public Property SerNf() As String
        Get
            Return Me.serNfField
        End Get
        Set
            Me.serNfField = value
        End Set
    End Property
    
    Public Property DtEmiNf() As String
        Get
            Return Me.dtEmiNfField
        End Get
        Set
            Me.dtEmiNfField = value
        End Set
    End Property
    
    Public Property DtHrGerNf() As String
        Get
            Return Me.dtHrGerNfField
        End Get
        Set
            Me.dtHrGerNfField = value
        End Set
    End Property
    
    Public Property CodVernf() As String
        Get
            Return Me.codVernfField
        End Get
        Set
            Me.codVernfField = value
        End Set
    End Property
    
    Public Property NumRps() As Integer
        Get
            Return Me.numRpsField
        End Get
        Set
            Me.numRpsField = value
        End Set
    End Property
    
    Public Property SerRps() As String
        Get
            Return Me.serRpsField
        End Get
        Set
            Me.serRpsField = value
        End Set
    End Property
    
    Public Property DtEmiRps() As String
        Get
            Return Me.dtEmiRpsField
        End Get
        Set
            Me.dtEmiRpsField = value
        End Set
    End Property
    
    Public Property TipoCpfCnpjPre() As String
        Get
            Return Me.tipoCpfCnpjPreField
        End Get
        Set
            Me.tipoCpfCnpjPreField = value
        End Set
    End Property
    
    Public Property CpfCnpjPre() As String
        Get
            Return Me.cpfCnpjPreField
        End Get
        Set
            Me.cpfCnpjPreField = value
        End Set
    End Property
    
    Public Property RazSocPre() As String
        Get
            Return Me.razSocPreField
        End Get
        Set
            Me.razSocPreField = value
        End Set
    End Property
    
    Public Property LogPre() As String
        Get
            Return Me.logPreField
        End Get
        Set
            Me.logPreField = value
        End Set
    End Property
    
    Public Property NumEndPre() As String
        Get
            Return Me.numEndPreField
        End Get
        Set
            Me.numEndPreField = value
        End Set
    End Property
    
    Public Property ComplEndPre() As String
        Get
            Return Me.complEndPreField
        End Get
        Set
            Me.complEndPreField = value
        End Set
    End Property
    
    Public Property BairroPre() As String
        Get
            Return Me.bairroPreField
        End Get
        Set
            Me.bairroPreField = value
        End Set
    End Property
    
    Public Property MunPre() As String
        Get
            Return Me.munPreField
        End Get
        Set
            Me.munPreField = value
        End Set
    End Property
    
    Public Property SiglaUFPre() As String
        Get
            Return Me.siglaUFPreField
        End Get
        Set
            Me.siglaUFPreField = value
        End Set
    End Property
    
    Public Property CepPre() As Integer
        Get
            Return Me.cepPreField
        End Get
        Set
            Me.cepPreField = value
        End Set
    End Property
    
    Public Property EmailPre() As String
        Get
            Return Me.emailPreField
        End Get
        Set
            Me.emailPreField = value
        End Set
    End Property
    
    Public Property TipoTribPre() As String
        Get
            Return Me.tipoTribPreField
        End Get
        Set
            Me.tipoTribPreField = value
        End Set
    End Property
    
    Public Property DtAdeSN() As String
        Get
            Return Me.dtAdeSNField
        End Get
        Set
            Me.dtAdeSNField = value
        End Set
    End Property
    
    Public Property AlqIssSN() As Double
        Get
            Return Me.alqIssSNField
        End Get
        Set
            Me.alqIssSNField = value
        End Set
    End Property
    
    Public Property SitNf() As SByte
        Get
            Return Me.sitNfField
        End Get
        Set
            Me.sitNfField = value
        End Set
    End Property
    
    Public Property DataCncNf() As String
        Get
            Return Me.dataCncNfField
        End Get
        Set
            Me.dataCncNfField = value
        End Set
    End Property
    
    Public Property MotivoCncNf() As String
        Get
            Return Me.motivoCncNfField
        End Get
        Set
            Me.motivoCncNfField = value
        End Set
    End Property
    
    Public Property TipoCpfCnpjTom() As String
        Get
            Return Me.tipoCpfCnpjTomField
        End Get
        Set
            Me.tipoCpfCnpjTomField = value
        End Set
    End Property
    
    Public Property CpfCnpjTom() As String
        Get
            Return Me.cpfCnpjTomField
        End Get
        Set
            Me.cpfCnpjTomField = value
        End Set
    End Property
    
    Public Property RazSocTom() As String
        Get
            Return Me.razSocTomField
        End Get
        Set
            Me.razSocTomField = value
        End Set
    End Property
    
    Public Property LogTom() As String
        Get
            Return Me.logTomField
        End Get
        Set
            Me.logTomField = value
        End Set
    End Property
    
    Public Property NumEndTom() As String
        Get
            Return Me.numEndTomField
        End Get
        Set
            Me.numEndTomField = value
        End Set
    End Property
    
    Public Property ComplEndTom() As String
        Get
            Return Me.complEndTomField
        End Get
        Set
            Me.complEndTomField = value
        End Set
    End Property
    
    Public Property BairroTom() As String
        Get
            Return Me.bairroTomField
        End Get
        Set
            Me.bairroTomField = value
        End Set
    End Property
    
    Public Property MunTom() As String
        Get
            Return Me.munTomField
        End Get
        Set
            Me.munTomField = value
        End Set
    End Property
    
    Public Property SiglaUFTom() As String
        Get
            Return Me.siglaUFTomField
        End Get
        Set
            Me.siglaUFTomField = value
        End Set
    End Property
    
    Public Property CepTom() As Integer
        Get
            Return Me.cepTomField
        End Get
        Set
            Me.cepTomField = value
        End Set
    End Property
    
    Public Property EMailTom() As String
        Get
            Return Me.eMailTomField
        End Get
        Set
            Me.eMailTomField = value
        End Set
    End Property
    
    Public Property LogLocPre() As String
        Get
            Return Me.logLocPreField
        End Get
        Set
            Me.logLocPreField = value
        End Set
    End Property
    
    Public Property NumEndLocPre() As String
        Get
            Return Me.numEndLocPreField
        End Get
        Set
            Me.numEndLocPreField = value
        End Set
    End Property
    
    Public Property ComplEndLocPre() As String
        Get
            Return Me.complEndLocPreField
        End Get
        Set
            Me.complEndLocPreField = value
        End Set
    End Property
    
    Public Property BairroLocPre() As String
        Get
            Return Me.bairroLocPreField
        End Get
        Set
            Me.bairroLocPreField = value
        End Set
    End Property
    
    Public Property MunLocPre() As String
        Get
            Return Me.munLocPreField
        End Get
        Set
            Me.munLocPreField = value
        End Set
    End Property
    
    Public Property SiglaUFLocpre() As String
        Get
            Return Me.siglaUFLocpreField
        End Get
        Set
            Me.siglaUFLocpreField = value
        End Set
    End Property
    
    Public Property CepLocPre() As Integer
        Get
            Return Me.cepLocPreField
        End Get
        Set
            Me.cepLocPreField = value
        End Set
    End Property
    
    Public Property CodSrv() As String
        Get
            Return Me.codSrvField
        End Get
        Set
            Me.codSrvField = value
        End Set
    End Property
    
    Public Property DiscrSrv() As String
        Get
            Return Me.discrSrvField
        End Get
        Set
            Me.discrSrvField = value
        End Set
    End Property
    
    Public Property VlNFS() As Double
        Get
            Return Me.vlNFSField
        End Get
        Set
            Me.vlNFSField = value
        End Set
    End Property
    
    Public Property VlDed() As Double
        Get
            Return Me.vlDedField
        End Get
        Set
            Me.vlDedField = value
        End Set
    End Property
    
    Public Property DiscrDed() As String
        Get
            Return Me.discrDedField
        End Get
        Set
            Me.discrDedField = value
        End Set
    End Property
    
    Public Property VlBasCalc() As Double
        Get
            Return Me.vlBasCalcField
        End Get
        Set
            Me.vlBasCalcField = value
        End Set
    End Property
    
    Public Property AlqIss() As Double
        Get
            Return Me.alqIssField
        End Get
        Set
            Me.alqIssField = value
        End Set
    End Property
    
    Public Property VlIss() As Double
        Get
            Return Me.vlIssField
        End Get
        Set
            Me.vlIssField = value
        End Set
    End Property
    
    Public Property VlIssRet() As Double
        Get
            Return Me.vlIssRetField
        End Get
        Set
            Me.vlIssRetField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Entries appear inside a Reg30 wrapper with Reg30Item children. The property is Nothing when
    ''' the wrapper is absent and an empty array when the wrapper is present but has no children.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("Reg30Item", IsNullable:=false)>  _
    Public Property Reg30() As SDT_ConsultaNotasProtocoloOutXML_NotasReg20ItemReg30Item()
        Get
            Return Me.reg30Field
        End Get
        Set
            Me.reg30Field = value
        End Set
    End Property
    
End Class

''' <summary>
''' Container for the notes returned by the query: two optional bounds, a Short and a String, an
''' array of Reg20Item records, and a single Reg90 record.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(TypeName:="SDT_ConsultaNotasProtocoloOut.XML_Notas", [Namespace]:="NFe")>  _
Public Class SDT_ConsultaNotasProtocoloOutXML_Notas
    
    Private cpfCnpjField As String
    
    ''' <summary>
    ''' Nullable so that an absent or nil bound reads as Nothing rather than as Date's default
    ''' value.
    ''' </summary>
    Private dtIniField As System.Nullable(Of Date)
    
    Private dtFinField As System.Nullable(Of Date)
    
    ''' <summary>
    ''' Short, so only -32768 to 32767 parse. A missing element leaves 0.
    ''' </summary>
    Private tipoArqField As Short
    
    Private versaoField As String
    
    ''' <summary>
    ''' Nothing when the Reg20 element is absent, so readers must test it before iterating.
    ''' </summary>
    Private reg20Field() As SDT_ConsultaNotasProtocoloOutXML_NotasReg20Item
    
    ''' <summary>
    ''' A single object rather than an array. It is Nothing when the Reg90 element is missing.
    ''' </summary>
    Private reg90Field As SDT_ConsultaNotasProtocoloOutXML_NotasReg90
    
    Public Property CpfCnpj() As String
        Get
            Return Me.cpfCnpjField
        End Get
        Set
            Me.cpfCnpjField = value
        End Set
    End Property
    
    ''' <summary>
    ''' With DataType:="date", only the date part is written, in xs:date form, so any time of day on
    ''' the stored value is dropped on output. Reading gives midnight of that day. IsNullable writes
    ''' nil when the value is Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date", IsNullable:=true)>  _
    Public Property DtIni() As System.Nullable(Of Date)
        Get
            Return Me.dtIniField
        End Get
        Set
            Me.dtIniField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same date-only handling as DtIni. Nothing checks that DtFin is on or after DtIni.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date", IsNullable:=true)>  _
    Public Property DtFin() As System.Nullable(Of Date)
        Get
            Return Me.dtFinField
        End Get
        Set
            Me.dtFinField = value
        End Set
    End Property
    
    Public Property TipoArq() As Short
        Get
            Return Me.tipoArqField
        End Get
        Set
            Me.tipoArqField = value
        End Set
    End Property
    
    Public Property Versao() As String
        Get
            Return Me.versaoField
        End Get
        Set
            Me.versaoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Items appear as Reg20Item children inside a Reg20 wrapper. IsNullable:=false means a Nothing
    ''' entry is not written as a nil placeholder.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("Reg20Item", IsNullable:=false)>  _
    Public Property Reg20() As SDT_ConsultaNotasProtocoloOutXML_NotasReg20Item()
        Get
            Return Me.reg20Field
        End Get
        Set
            Me.reg20Field = value
        End Set
    End Property
    
    Public Property Reg90() As SDT_ConsultaNotasProtocoloOutXML_NotasReg90
        Get
            Return Me.reg90Field
        End Get
        Set
            Me.reg90Field = value
        End Set
    End Property
    
End Class

''' <summary>
''' Same four members as Sdt_ProcessarpsOutMessage, but a separate class and XML type. An instance
''' of one cannot go into an array of the other, so moving messages between them needs a
''' member-by-member copy.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(TypeName:="SDT_ConsultaNotasProtocoloOut.Message", [Namespace]:="NFe")>  _
Public Class SDT_ConsultaNotasProtocoloOutMessage
    
    Private idField As String
    
    ''' <summary>
    ''' SByte, so values outside -128 to 127 fail to read.
    ''' </summary>
    Private typeField As SByte
    
    Private descriptionField As String
    
    ''' <summary>
    ''' Integer with no Specified companion, so a message without this element reads as 0 and is
    ''' always written back with a value.
    ''' </summary>
    Private linErrField As Integer
    
    Public Property Id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    Public Property Type() As SByte
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property
    
    Public Property Description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
    
    Public Property LinErr() As Integer
        Get
            Return Me.linErrField
        End Get
        Set
            Me.linErrField = value
        End Set
    End Property
    
End Class

''' <summary>
''' Top-level result of the notes query, with Retorno and Messages as in the other Out types plus
''' XML_Notas. XML_Notas is Nothing whenever its element is absent, so test it before descending
''' into Reg20 or Reg90.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="NFe")>  _
Public Class SDT_ConsultaNotasProtocoloOut
    
    Private retornoField As Boolean
    
    Private messagesField() As SDT_ConsultaNotasProtocoloOutMessage
    
    ''' <summary>
    ''' It is Nothing when the response has no XML_Notas element.
    ''' </summary>
    Private xML_NotasField As SDT_ConsultaNotasProtocoloOutXML_Notas
    
    Public Property Retorno() As Boolean
        Get
            Return Me.retornoField
        End Get
        Set
            Me.retornoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the same Messages wrapper and Message child names as SDT_ConsultaProtocoloOut, but each
    ''' entry is an SDT_ConsultaNotasProtocoloOutMessage.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("Message", IsNullable:=false)>  _
    Public Property Messages() As SDT_ConsultaNotasProtocoloOutMessage()
        Get
            Return Me.messagesField
        End Get
        Set
            Me.messagesField = value
        End Set
    End Property
    
    Public Property XML_Notas() As SDT_ConsultaNotasProtocoloOutXML_Notas
        Get
            Return Me.xML_NotasField
        End Get
        Set
            Me.xML_NotasField = value
        End Set
    End Property
    
End Class

''' <summary>
''' Two strings nested inside SDT_ConsultaProtocoloIn as its Login element. A Nothing string drops
''' that element from the output rather than writing it empty.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(TypeName:="SDT_ConsultaProtocoloIn.Login", [Namespace]:="NFe")>  _
Public Class SDT_ConsultaProtocoloInLogin
    
    Private codigoUsuarioField As String
    
    Private codigoContribuinteField As String
    
    Public Property CodigoUsuario() As String
        Get
            Return Me.codigoUsuarioField
        End Get
        Set
            Me.codigoUsuarioField = value
        End Set
    End Property
    
    Public Property CodigoContribuinte() As String
        Get
            Return Me.codigoContribuinteField
        End Get
        Set
            Me.codigoContribuinteField = value
        End Set
    End Property
    
End Class

''' <summary>
''' Request object that callers fill and serialize. It holds only a string and the nested Login, so
''' nothing here is checked or formatted before it is written.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="NFe")>  _
Public Class SDT_ConsultaProtocoloIn
    
    Private protocoloField As String
    
    ''' <summary>
    ''' When this is Nothing, the whole Login element is left out of the request.
    ''' </summary>
    Private loginField As SDT_ConsultaProtocoloInLogin
    
    Public Property Protocolo() As String
        Get
            Return Me.protocoloField
        End Get
        Set
            Me.protocoloField = value
        End Set
    End Property
    
    Public Property Login() As SDT_ConsultaProtocoloInLogin
        Get
            Return Me.loginField
        End Get
        Set
            Me.loginField = value
        End Set
    End Property
    
End Class

''' <summary>
''' Same shape as SDT_ConsultaNotasProtocoloOutMessage but a distinct XML type, named
''' Sdt_ProcessarpsOut.Message.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(TypeName:="Sdt_ProcessarpsOut.Message", [Namespace]:="NFe")>  _
Public Class Sdt_ProcessarpsOutMessage
    
    Private idField As String
    
    ''' <summary>
    ''' SByte, with the same -128 to 127 limit as the other Type members.
    ''' </summary>
    Private typeField As SByte
    
    Private descriptionField As String
    
    Private linErrField As Integer
    
    Public Property Id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    Public Property Type() As SByte
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property
    
    Public Property Description() As String
        Get
            Return Me.descriptionField
        End Get
        Set
            Me.descriptionField = value
        End Set
    End Property
    
    Public Property LinErr() As Integer
        Get
            Return Me.linErrField
        End Get
        Set
            Me.linErrField = value
        End Set
    End Property
    
End Class

''' <summary>
''' Response type that pairs Retorno and Messages with a string Protocolo.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="NFe")>  _
Public Class Sdt_ProcessarpsOut
    
    Private retornoField As Boolean
    
    ''' <summary>
    ''' Kept as the exact text received, with no trimming or parsing, so leading zeros or spaces are
    ''' preserved. It is Nothing when the element is missing.
    ''' </summary>
    Private protocoloField As String
    
    Private messagesField() As Sdt_ProcessarpsOutMessage
    
    Public Property Retorno() As Boolean
        Get
            Return Me.retornoField
        End Get
        Set
            Me.retornoField = value
        End Set
    End Property
    
    Public Property Protocolo() As String
        Get
            Return Me.protocoloField
        End Get
        Set
            Me.protocoloField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the same Messages wrapper and Message child layout as the other responses. The property
    ''' is Nothing when no Messages element arrives.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("Message", IsNullable:=false)>  _
    Public Property Messages() As Sdt_ProcessarpsOutMessage()
        Get
            Return Me.messagesField
        End Get
        Set
            Me.messagesField = value
        End Set
    End Property
    
End Class

''' <summary>
''' Request-side counterpart of the Reg90 totals, but every member is a String. The caller decides
''' the text for each count and amount, and the serializer writes it unchanged.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(TypeName:="Sdt_ProcessarpsIn.SDTRPS.Reg90", [Namespace]:="NFe")>  _
Public Class Sdt_ProcessarpsInSDTRPSReg90
    
    ''' <summary>
    ''' A string count, unlike the Integer count in the response Reg90. The caller decides whether 5
    ''' is sent as 5 or 005.
    ''' </summary>
    Private qtdRegNormalField As String
    
    Private valorNFSField As String
    
    Private valorISSField As String
    
    Private valorDedField As String
    
    ''' <summary>
    ''' The element name is ValorIssRetTom, not the ValorIssRet used by the response Reg90, so code
    ''' copying values between the two types cannot match members by name.
    ''' </summary>
    Private valorIssRetTomField As String
    
    Private qtdReg30Field As String
    
    Private valorTributosField As String
    
    Public Property QtdRegNormal() As String
        Get
            Return Me.qtdRegNormalField
        End Get
        Set
            Me.qtdRegNormalField = value
        End Set
    End Property
    
    Public Property ValorNFS() As String
        Get
            Return Me.valorNFSField
        End Get
        Set
            Me.valorNFSField = value
        End Set
    End Property
    
    Public Property ValorISS() As String
        Get
            Return Me.valorISSField
        End Get
        Set
            Me.valorISSField = value
        End Set
    End Property
    
    Public Property ValorDed() As String
        Get
            Return Me.valorDedField
        End Get
        Set
            Me.valorDedField = value
        End Set
    End Property
    
    Public Property ValorIssRetTom() As String
        Get
            Return Me.valorIssRetTomField
        End Get
        Set
            Me.valorIssRetTomField = value
        End Set
    End Property
    
    Public Property QtdReg30() As String
        Get
            Return Me.qtdReg30Field
        End Get
        Set
            Me.qtdReg30Field = value
        End Set
    End Property
    
    Public Property ValorTributos() As String
        Get
            Return Me.valorTributosField
        End Get
        Set
            Me.valorTributosField = value
        End Set
    End Property
    
End Class

''' <summary>
''' Request-side tax entry under a Reg20Item's Reg30 array, with all three values as strings.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(TypeName:="Sdt_ProcessarpsIn.SDTRPS.Reg20Item.Reg30Item", [Namespace]:="NFe")>  _
Public Class Sdt_ProcessarpsInSDTRPSReg20ItemReg30Item
    
    Private tributoSiglaField As String
    
    ''' <summary>
    ''' The caller formats this rate. Culture matters here: ToString under a culture with comma
    ''' decimals turns 2.5 into 2,5, and the serializer writes that text unchanged.
    ''' </summary>
    Private tributoAliquotaField As String
    
    Private tributoValorField As String
    
    Public Property TributoSigla() As String
        Get
            Return Me.tributoSiglaField
        End Get
        Set
            Me.tributoSiglaField = value
        End Set
    End Property
    
    Public Property TributoAliquota() As String
        Get
            Return Me.tributoAliquotaField
        End Get
        Set
            Me.tributoAliquotaField = value
        End Set
    End Property
    
    Public Property TributoValor() As String
        Get
            Return Me.tributoValorField
        End Get
        Set
            Me.tributoValorField = value
        End Set
    End Property
    
End Class

''' <summary>
''' One request record inside SDTRPS's Reg20 array. Every scalar is a String and is written as
''' given. A Nothing member is omitted, while an empty string produces an empty element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(TypeName:="Sdt_ProcessarpsIn.SDTRPS.Reg20Item", [Namespace]:="NFe")>  _
Public Class Sdt_ProcessarpsInSDTRPSReg20Item
    
    Private tipoNFSField As String
    
    Private numRpsField As String
    
    Private serRpsField As String
    
    ''' <summary>
    ''' A date held as plain text, so its format is whatever the caller puts in. Nothing converts a
    ''' Date value here.
    ''' </summary>
    Private dtEmiField As String
    
    Private retFonteField As String
    
    Private codSrvField As String
    
    Private discrSrvField As String
    
    ''' <summary>
    ''' Amounts are strings, so they keep the caller's exact formatting, such as 1500.00 with two
    ''' decimals. The Double amounts on the response side would drop those trailing zeros.
    ''' </summary>
    Private vlNFSField As String
    
    Private vlDedField As String
    
    Private discrDedField As String
    
    Private vlBasCalcField As String
    
    Private alqIssField As String
    
    Private vlIssField As String
    
    Private vlIssRetField As String
    
    ''' <summary>
    ''' Spelled CpfCnpTom, without the j used by CpfCnpjTom in the response record, and the element
    ''' name follows this spelling.
    ''' </summary>
    Private cpfCnpTomField As String
    
    Private razSocTomField As String
    
    ''' <summary>
    ''' Lower-case t in TipoLogtom. The element name keeps this casing.
    ''' </summary>
    Private tipoLogtomField As String
    
    Private logTomField As String
    
    Private numEndTomField As String
    
    Private complEndTomField As String
    
    Private bairroTomField As String
    
    Private munTomField As String
    
    Private siglaUFTomField As String
    
    ''' <summary>
    ''' A String here, unlike the Integer CepTom of the response record, so leading zeros and any
    ''' separators the caller includes are kept.
    ''' </summary>
    Private cepTomField As String
    
    Private telefoneField As String
    
    Private inscricaoMunicipalField As String
    
    Private tipoLogLocPreField As String
    
    Private logLocPreField As String
    
    Private numEndLocPreField As String
    
    Private complEndLocPreField As String
    
    Private bairroLocPreField As String
    
    Private munLocPreField As String
    
    ''' <summary>
    ''' Casing matches the response record's SiglaUFLocpre, so the same element name is used in both
    ''' directions.
    ''' </summary>
    Private siglaUFLocpreField As String
    
    Private cepLocPreField As String
    
    ''' <summary>
    ''' Three separate string elements rather than an array. Each is written only when its value is
    ''' not Nothing.
    ''' </summary>
    Private email1Field As String
    
    Private email2Field As String
    
    Private email3Field As String
    
    ''' <summary>
    ''' The Reg30Item entries for this request record. When it is Nothing, no Reg30 wrapper is
    ''' written.
    ''' </summary>
    Private reg30Field() As Sdt_ProcessarpsInSDTRPSReg20ItemReg30Item
    
    Public Property TipoNFS() As String
        Get
            Return Me.tipoNFSField
        End Get
        Set
            Me.tipoNFSField = value
        End Set
    End Property
    
    Public Property NumRps() As String
        Get
            Return Me.numRpsField
        End Get
        Set
            Me.numRpsField = value
        End Set
    End Property
    
    Public Property SerRps() As String
        Get
            Return Me.serRpsField
        End Get
        Set
            Me.serRpsField = value
        End Set
    End Property
    
    Public Property DtEmi() As String
        Get
            Return Me.dtEmiField
        End Get
        Set
            Me.dtEmiField = value
        End Set
    End Property
    
    Public Property RetFonte() As String
        Get
            Return Me.retFonteField
        End Get
        Set
            Me.retFonteField = value
        End Set
    End Property
    
    Public Property CodSrv() As String
        Get
            Return Me.codSrvField
        End Get
        Set
            Me.codSrvField = value
        End Set
    End Property
    
    Public Property DiscrSrv() As String
        Get
            Return Me.discrSrvField
        End Get
        Set
            Me.discrSrvField = value
        End Set
    End Property
    
    Public Property VlNFS() As String
        Get
            Return Me.vlNFSField
        End Get
        Set
            Me.vlNFSField = value
        End Set
    End Property
    
    Public Property VlDed() As String
        Get
            Return Me.vlDedField
        End Get
        Set
            Me.vlDedField = value
        End Set
    End Property
    
    Public Property DiscrDed() As String
        Get
            Return Me.discrDedField
        End Get
        Set
            Me.discrDedField = value
        End Set
    End Property
    
    Public Property VlBasCalc() As String
        Get
            Return Me.vlBasCalcField
        End Get
        Set
            Me.vlBasCalcField = value
        End Set
    End Property
    
    Public Property AlqIss() As String
        Get
            Return Me.alqIssField
        End Get
        Set
            Me.alqIssField = value
        End Set
    End Property
    
    Public Property VlIss() As String
        Get
            Return Me.vlIssField
        End Get
        Set
            Me.vlIssField = value
        End Set
    End Property
    
    Public Property VlIssRet() As String
        Get
            Return Me.vlIssRetField
        End Get
        Set
            Me.vlIssRetField = value
        End Set
    End Property
    
    Public Property CpfCnpTom() As String
        Get
            Return Me.cpfCnpTomField
        End Get
        Set
            Me.cpfCnpTomField = value
        End Set
    End Property
    
    Public Property RazSocTom() As String
        Get
            Return Me.razSocTomField
        End Get
        Set
            Me.razSocTomField = value
        End Set
    End Property
    
    Public Property TipoLogtom() As String
        Get
            Return Me.tipoLogtomField
        End Get
        Set
            Me.tipoLogtomField = value
        End Set
    End Property
    
    Public Property LogTom() As String
        Get
            Return Me.logTomField
        End Get
        Set
            Me.logTomField = value
        End Set
    End Property
    
    Public Property NumEndTom() As String
        Get
            Return Me.numEndTomField
        End Get
        Set
            Me.numEndTomField = value
        End Set
    End Property
    
    Public Property ComplEndTom() As String
        Get
            Return Me.complEndTomField
        End Get
        Set
            Me.complEndTomField = value
        End Set
    End Property
    
    Public Property BairroTom() As String
        Get
            Return Me.bairroTomField
        End Get
        Set
            Me.bairroTomField = value
        End Set
    End Property
    
    Public Property MunTom() As String
        Get
            Return Me.munTomField
        End Get
        Set
            Me.munTomField = value
        End Set
    End Property
    
    Public Property SiglaUFTom() As String
        Get
            Return Me.siglaUFTomField
        End Get
        Set
            Me.siglaUFTomField = value
        End Set
    End Property
    
    Public Property CepTom() As String
        Get
            Return Me.cepTomField
        End Get
        Set
            Me.cepTomField = value
        End Set
    End Property
    
    Public Property Telefone() As String
        Get
            Return Me.telefoneField
        End Get
        Set
            Me.telefoneField = value
        End Set
    End Property
    
    Public Property InscricaoMunicipal() As String
        Get
            Return Me.inscricaoMunicipalField
        End Get
        Set
            Me.inscricaoMunicipalField = value
        End Set
    End Property
    
    Public Property TipoLogLocPre() As String
        Get
            Return Me.tipoLogLocPreField
        End Get
        Set
            Me.tipoLogLocPreField = value
        End Set
    End Property
    
    Public Property LogLocPre() As String
        Get
            Return Me.logLocPreField
        End Get
        Set
            Me.logLocPreField = value
        End Set
    End Property
    
    Public Property NumEndLocPre() As String
        Get
            Return Me.numEndLocPreField
        End Get
        Set
            Me.numEndLocPreField = value
        End Set
    End Property
    
    Public Property ComplEndLocPre() As String
        Get
            Return Me.complEndLocPreField
        End Get
        Set
            Me.complEndLocPreField = value
        End Set
    End Property
    
    Public Property BairroLocPre() As String
        Get
            Return Me.bairroLocPreField
        End Get
        Set
            Me.bairroLocPreField = value
        End Set
    End Property
    
    Public Property MunLocPre() As String
        Get
            Return Me.munLocPreField
        End Get
        Set
            Me.munLocPreField = value
        End Set
    End Property
    
    Public Property SiglaUFLocpre() As String
        Get
            Return Me.siglaUFLocpreField
        End Get
        Set
            Me.siglaUFLocpreField = value
        End Set
    End Property
    
    Public Property CepLocPre() As String
        Get
            Return Me.cepLocPreField
        End Get
        Set
            Me.cepLocPreField = value
        End Set
    End Property
    
    Public Property Email1() As String
        Get
            Return Me.email1Field
        End Get
        Set
            Me.email1Field = value
        End Set
    End Property
    
    Public Property Email2() As String
        Get
            Return Me.email2Field
        End Get
        Set
            Me.email2Field = value
        End Set
    End Property
    
    Public Property Email3() As String
        Get
            Return Me.email3Field
        End Get
        Set
            Me.email3Field = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as a Reg30 wrapper with one Reg30Item child per entry, the same names the response
    ''' record uses. A Nothing entry is skipped rather than marked nil.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("Reg30Item", IsNullable:=false)>  _
    Public Property Reg30() As Sdt_ProcessarpsInSDTRPSReg20ItemReg30Item()
        Get
            Return Me.reg30Field
        End Get
        Set
            Me.reg30Field = value
        End Set
    End Property
    
End Class

End Namespace
