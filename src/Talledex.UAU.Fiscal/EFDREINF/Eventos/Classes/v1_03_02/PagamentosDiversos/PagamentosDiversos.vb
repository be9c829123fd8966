' Plain data classes that XmlSerializer maps to and from nested XML elements, with no logic beyond
' holding values. Each optional value sits in a private field paired with a Boolean XxxSpecified
' property marked XmlIgnore. Under the XmlSerializer convention, the serializer reads that flag to
' decide whether to write the value, and sets it to True when it reads the value back. Every
' constructor clears all of its flags, so a new object writes none of its values until the caller
' both assigns a value and sets the matching flag. The classes link to each other only through
' typed properties, which builds the element tree the serializer walks.
Namespace EFDREINF.Eventos.Classes.v1_03_02.PagamentosDiversos
''' <remarks/>
<System.Serializable(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJud
    
    ''' <summary>
    ''' Court-costs amount, kept as Decimal so cents are not lost to binary rounding. A zero here is
    ''' still written once its flag is True, so only the flag tells "zero" apart from "absent".
    ''' </summary>
    Private _vlrDespCustas As Decimal
    
    ''' <summary>
    ''' Starts False from the constructor, so vlrDespCustas stays out of the output until this is
    ''' set, whatever amount is stored.
    ''' </summary>
    Private _vlrDespCustasSpecified As Boolean
    
    ''' <summary>
    ''' Lawyer-fee total for this expense block. No code here sums or checks it against the
    ''' vlrAdvogado values of the items in ideAdvogado.
    ''' </summary>
    Private _vlrDespAdvogados As Decimal
    
    Private _vlrDespAdvogadosSpecified As Boolean
    
    ''' <summary>
    ''' Starts as Nothing, because neither the field nor the constructor creates a list. Callers
    ''' must assign a List before adding items, or Add throws NullReferenceException.
    ''' </summary>
    Private _ideAdvogado As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJudIdeAdvogado)
    
    ''' <summary>
    ''' Pairs with the list the same way the scalar flags pair with their values, and it also starts
    ''' False.
    ''' </summary>
    Private _ideAdvogadoSpecified As Boolean
    
    ''' <summary>
    ''' Clears every flag so that a freshly built object adds no child elements. This holds even
    ''' after values are assigned, until each flag is turned on.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.vlrDespCustasSpecified = False
        Me.vlrDespAdvogadosSpecified = False
        Me.ideAdvogadoSpecified = False
    End Sub
    
    '''<remarks/>
    Public Property vlrDespCustas() As Decimal
        Get
            ' A caller that sets vlrDespCustas = 150.75D but leaves vlrDespCustasSpecified False
            ' gets no element written. Setting both writes 150.75.
            Return Me._vlrDespCustas
        End Get
        Set
            ' Assigning a value does not raise the flag; the two properties must be set
            ' separately.
            Me._vlrDespCustas = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrDespCustasSpecified() As Boolean
        Get
            ' XmlIgnore keeps this flag itself out of the XML. During deserialization it becomes
            ' True only when the vlrDespCustas element is present.
            Return Me._vlrDespCustasSpecified
        End Get
        Set
            Me._vlrDespCustasSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrDespAdvogados() As Decimal
        Get
            ' Same pairing as vlrDespCustas: the amount is written only while
            ' vlrDespAdvogadosSpecified is True.
            Return Me._vlrDespAdvogados
        End Get
        Set
            Me._vlrDespAdvogados = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrDespAdvogadosSpecified() As Boolean
        Get
            Return Me._vlrDespAdvogadosSpecified
        End Get
        Set
            Me._vlrDespAdvogadosSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ideAdvogado")>  _
    Public Property ideAdvogado() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJudIdeAdvogado)
        Get
            ' Because of XmlElement("ideAdvogado") on a List, each item is written as a repeated
            ' ideAdvogado sibling element with no wrapping element around them. On read, each such
            ' element adds one item.
            Return Me._ideAdvogado
        End Get
        Set
            ' Replaces the whole list reference. A list shared with other code is not copied, so
            ' later changes made through either reference show in both.
            Me._ideAdvogado = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideAdvogadoSpecified() As Boolean
        Get
            ' The flag gates the whole list. With the flag True, an empty list still writes no
            ' ideAdvogado elements, because there are no items to emit.
            Return Me._ideAdvogadoSpecified
        End Get
        Set
            Me._ideAdvogadoSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.Serializable(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJudIdeAdvogado
    
    ''' <summary>
    ''' SByte covers only -128 to 127. An XML value outside that range, or a non-number, makes
    ''' deserialization fail instead of wrapping around.
    ''' </summary>
    Private _tpInscAdvogado As SByte
    
    Private _tpInscAdvogadoSpecified As Boolean
    
    ''' <summary>
    ''' Registration number kept as a String, so leading zeros and formatting survive a round trip
    ''' unchanged.
    ''' </summary>
    Private _nrInscAdvogado As String
    
    Private _nrInscAdvogadoSpecified As Boolean
    
    ''' <summary>
    ''' Amount for this one lawyer entry, written only while vlrAdvogadoSpecified is True.
    ''' </summary>
    Private _vlrAdvogado As Decimal
    
    Private _vlrAdvogadoSpecified As Boolean
    
    ''' <summary>
    ''' All three flags start False, so an item added to the parent's ideAdvogado list still writes
    ''' an empty element until its values are flagged.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.tpInscAdvogadoSpecified = False
        Me.nrInscAdvogadoSpecified = False
        Me.vlrAdvogadoSpecified = False
    End Sub
    
    '''<remarks/>
    Public Property tpInscAdvogado() As SByte
        Get
            Return Me._tpInscAdvogado
        End Get
        Set
            Me._tpInscAdvogado = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscAdvogadoSpecified() As Boolean
        Get
            ' Without this flag set, tpInscAdvogado is left out even when it holds a non-zero
            ' code. After a read, False means the element was missing, not that the value was 0.
            Return Me._tpInscAdvogadoSpecified
        End Get
        Set
            Me._tpInscAdvogadoSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nrInscAdvogado() As String
        Get
            Return Me._nrInscAdvogado
        End Get
        Set
            Me._nrInscAdvogado = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscAdvogadoSpecified() As Boolean
        Get
            ' nrInscAdvogado is a reference type, yet it is still governed by this flag and not
            ' only by being Nothing.
            Return Me._nrInscAdvogadoSpecified
        End Get
        Set
            Me._nrInscAdvogadoSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrAdvogado() As Decimal
        Get
            Return Me._vlrAdvogado
        End Get
        Set
            Me._vlrAdvogado = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrAdvogadoSpecified() As Boolean
        Get
            Return Me._vlrAdvogadoSpecified
        End Get
        Set
            Me._vlrAdvogadoSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.Serializable(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudOrigemRecursos
    
    ''' <summary>
    ''' Registration number of the resource source, kept as text so no digits are lost. Nothing here
    ''' checks its length or checksum.
    ''' </summary>
    Private _cnpjOrigemRecursos As String
    
    Private _cnpjOrigemRecursosSpecified As Boolean
    
    ''' <summary>
    ''' Clears the single flag, so an instance contributes no child element until
    ''' cnpjOrigemRecursosSpecified is set.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.cnpjOrigemRecursosSpecified = False
    End Sub
    
    '''<remarks/>
    Public Property cnpjOrigemRecursos() As String
        Get
            Return Me._cnpjOrigemRecursos
        End Get
        Set
            Me._cnpjOrigemRecursos = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cnpjOrigemRecursosSpecified() As Boolean
        Get
            Return Me._cnpjOrigemRecursosSpecified
        End Get
        Set
            Me._cnpjOrigemRecursosSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.Serializable(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidExt
    
    ''' <summary>
    ''' Payment date. Only the date part survives serialization, because the property is written
    ''' with the xs:date type.
    ''' </summary>
    Private _dtPagto As Date
    
    ''' <summary>
    ''' Governs dtPagto. A Date field always holds a value, with the default at the minimum date, so
    ''' this flag is the only way to tell "unset" apart.
    ''' </summary>
    Private _dtPagtoSpecified As Boolean
    
    ''' <summary>
    ''' Held as a String although the schema type is integer. The text is carried as-is, so leading
    ''' zeros are kept and .NET applies no numeric range to it.
    ''' </summary>
    Private _tpRendimento As String
    
    Private _tpRendimentoSpecified As Boolean
    
    Private _formaTributacao As String
    
    Private _formaTributacaoSpecified As Boolean
    
    ''' <summary>
    ''' Payment amount and withheld amount below are independent Decimals. No code here requires
    ''' vlrRet to be less than or equal to vlrPgto.
    ''' </summary>
    Private _vlrPgto As Decimal
    
    Private _vlrPgtoSpecified As Boolean
    
    Private _vlrRet As Decimal
    
    Private _vlrRetSpecified As Boolean
    
    ''' <summary>
    ''' Five flags cleared so that none of the five values is written by default.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.dtPagtoSpecified = False
        Me.tpRendimentoSpecified = False
        Me.formaTributacaoSpecified = False
        Me.vlrPgtoSpecified = False
        Me.vlrRetSpecified = False
    End Sub
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property dtPagto() As Date
        Get
            ' Because of DataType "date", a value such as 2018-05-10 14:30 is written as
            ' 2018-05-10, and the time of day is lost on a round trip.
            Return Me._dtPagto
        End Get
        Set
            Me._dtPagto = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dtPagtoSpecified() As Boolean
        Get
            Return Me._dtPagtoSpecified
        End Get
        Set
            Me._dtPagtoSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property tpRendimento() As String
        Get
            ' Returns whatever text was stored or read. A caller comparing codes must compare
            ' strings, so "01" and "1" are not treated as equal.
            Return Me._tpRendimento
        End Get
        Set
            Me._tpRendimento = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpRendimentoSpecified() As Boolean
        Get
            Return Me._tpRendimentoSpecified
        End Get
        Set
            Me._tpRendimentoSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property formaTributacao() As String
        Get
            ' formaTributacao is plain text with no schema type override, written only while
            ' formaTributacaoSpecified is True.
            Return Me._formaTributacao
        End Get
        Set
            Me._formaTributacao = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property formaTributacaoSpecified() As Boolean
        Get
            Return Me._formaTributacaoSpecified
        End Get
        Set
            Me._formaTributacaoSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrPgto() As Decimal
        Get
            Return Me._vlrPgto
        End Get
        Set
            Me._vlrPgto = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrPgtoSpecified() As Boolean
        Get
            Return Me._vlrPgtoSpecified
        End Get
        Set
            Me._vlrPgtoSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrRet() As Decimal
        Get
            ' Withheld amount, kept in Decimal like vlrPgto. It is written only while
            ' vlrRetSpecified is True.
            Return Me._vlrRet
        End Get
        Set
            Me._vlrRet = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrRetSpecified() As Boolean
        Get
            Return Me._vlrRetSpecified
        End Get
        Set
            Me._vlrRetSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.Serializable(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoResidExt
    
    ''' <summary>
    ''' Address sub-object. It starts as Nothing and must be created by the caller before its fields
    ''' can be filled.
    ''' </summary>
    Private _infoEnder As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoEnder
    
    Private _infoEnderSpecified As Boolean
    
    ''' <summary>
    ''' Fiscal sub-object, also Nothing by default. Its flag and the object must both be set for it
    ''' to appear.
    ''' </summary>
    Private _infoFiscal As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoFiscal
    
    Private _infoFiscalSpecified As Boolean
    
    ''' <summary>
    ''' Both child objects stay unflagged, so a new instance writes neither the address nor the
    ''' fiscal block.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.infoEnderSpecified = False
        Me.infoFiscalSpecified = False
    End Sub
    
    '''<remarks/>
    Public Property infoEnder() As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoEnder
        Get
            ' Returns the stored reference itself, so changes made to the returned object show up
            ' in what gets serialized later.
            Return Me._infoEnder
        End Get
        Set
            Me._infoEnder = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoEnderSpecified() As Boolean
        Get
            Return Me._infoEnderSpecified
        End Get
        Set
            Me._infoEnderSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property infoFiscal() As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoFiscal
        Get
            Return Me._infoFiscal
        End Get
        Set
            Me._infoFiscal = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoFiscalSpecified() As Boolean
        Get
            Return Me._infoFiscalSpecified
        End Get
        Set
            Me._infoFiscalSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.Serializable(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoEnder
    
    ''' <summary>
    ''' Every address part is free text with its own flag, so any subset can be written: for example
    ''' only paisResid and cidade, with the rest left out.
    ''' </summary>
    Private _paisResid As String
    
    Private _paisResidSpecified As Boolean
    
    Private _dscLograd As String
    
    Private _dscLogradSpecified As Boolean
    
    Private _nrLograd As String
    
    Private _nrLogradSpecified As Boolean
    
    Private _complem As String
    
    Private _complemSpecified As Boolean
    
    Private _bairro As String
    
    Private _bairroSpecified As Boolean
    
    Private _cidade As String
    
    Private _cidadeSpecified As Boolean
    
    Private _codPostal As String
    
    Private _codPostalSpecified As Boolean
    
    ''' <summary>
    ''' Seven flags cleared, so an address built field by field writes only the parts whose flags
    ''' are later set True.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.paisResidSpecified = False
        Me.dscLogradSpecified = False
        Me.nrLogradSpecified = False
        Me.complemSpecified = False
        Me.bairroSpecified = False
        Me.cidadeSpecified = False
        Me.codPostalSpecified = False
    End Sub
    
    '''<remarks/>
    Public Property paisResid() As String
        Get
            Return Me._paisResid
        End Get
        Set
            Me._paisResid = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property paisResidSpecified() As Boolean
        Get
            Return Me._paisResidSpecified
        End Get
        Set
            Me._paisResidSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property dscLograd() As String
        Get
            Return Me._dscLograd
        End Get
        Set
            Me._dscLograd = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dscLogradSpecified() As Boolean
        Get
            Return Me._dscLogradSpecified
        End Get
        Set
            Me._dscLogradSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nrLograd() As String
        Get
            Return Me._nrLograd
        End Get
        Set
            Me._nrLograd = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrLogradSpecified() As Boolean
        Get
            Return Me._nrLogradSpecified
        End Get
        Set
            Me._nrLogradSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property complem() As String
        Get
            Return Me._complem
        End Get
        Set
            Me._complem = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property complemSpecified() As Boolean
        Get
            Return Me._complemSpecified
        End Get
        Set
            Me._complemSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property bairro() As String
        Get
            Return Me._bairro
        End Get
        Set
            Me._bairro = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property bairroSpecified() As Boolean
        Get
            Return Me._bairroSpecified
        End Get
        Set
            Me._bairroSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property cidade() As String
        Get
            Return Me._cidade
        End Get
        Set
            Me._cidade = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cidadeSpecified() As Boolean
        Get
            Return Me._cidadeSpecified
        End Get
        Set
            Me._cidadeSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property codPostal() As String
        Get
            ' Postal code kept as text, so alphanumeric codes and leading zeros pass through
            ' unchanged.
            Return Me._codPostal
        End Get
        Set
            Me._codPostal = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property codPostalSpecified() As Boolean
        Get
            Return Me._codPostalSpecified
        End Get
        Set
            Me._codPostalSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.Serializable(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoFiscal
    
    ''' <summary>
    ''' SByte code with a range of -128 to 127. Input outside that range fails when the XML is read.
    ''' </summary>
    Private _indNIF As SByte
    
    Private _indNIFSpecified As Boolean
    
    ''' <summary>
    ''' Tax identifier kept as a String with no format checks. It is written only while
    ''' nifBenefSpecified is True.
    ''' </summary>
    Private _nifBenef As String
    
    Private _nifBenefSpecified As Boolean
    
    ''' <summary>
    ''' Integer-typed in the schema but held as text, the same way tpRendimento is.
    ''' </summary>
    Private _relFontePagad As String
    
    Private _relFontePagadSpecified As Boolean
    
    ''' <summary>
    ''' All three fiscal flags start False, so none of indNIF, nifBenef or relFontePagad is written
    ''' by default.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.indNIFSpecified = False
        Me.nifBenefSpecified = False
        Me.relFontePagadSpecified = False
    End Sub
    
    '''<remarks/>
    Public Property indNIF() As SByte
        Get
            Return Me._indNIF
        End Get
        Set
            Me._indNIF = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indNIFSpecified() As Boolean
        Get
            Return Me._indNIFSpecified
        End Get
        Set
            Me._indNIFSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nifBenef() As String
        Get
            Return Me._nifBenef
        End Get
        Set
            Me._nifBenef = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nifBenefSpecified() As Boolean
        Get
            Return Me._nifBenefSpecified
        End Get
        Set
            Me._nifBenefSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property relFontePagad() As String
        Get
            ' DataType "integer" sets the schema type only. The value is still handled as a string
            ' on both read and write.
            Return Me._relFontePagad
        End Get
        Set
            Me._relFontePagad = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property relFontePagadSpecified() As Boolean
        Get
            Return Me._relFontePagadSpecified
        End Get
        Set
            Me._relFontePagadSpecified = value
        End Set
    End Property
End Class

End Namespace
