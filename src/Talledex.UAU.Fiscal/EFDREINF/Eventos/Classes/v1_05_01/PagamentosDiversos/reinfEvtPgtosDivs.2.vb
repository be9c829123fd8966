' Holds nested XML element data that XmlSerializer writes and reads. Each class maps to one
' element and each property to a child element, and object-typed properties link the classes into
' a tree: ReinfEvtPgtosDivsIdeBenefInfoResidExt owns InfoEnder and InfoFiscal, and the DespProcJud
' class owns a list of IdeAdvogado entries. Every data property is paired with a Boolean property
' whose name is the member name plus Specified. The serializer reads that flag to decide whether
' to emit the element, and sets it to True when the element is present on input. The constructors
' set every flag to False, so a new object produces no child elements until the caller assigns a
' value and also sets its flag. The properties do no checking or conversion; values pass straight
' through to the backing fields.
Option Explicit On
Option Strict Off

Imports System
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.PagamentosDiversos
    
    
    ''' <summary>
    ''' Maps an element that carries two optional Decimal amounts and a repeating list of
    ''' ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJudIdeAdvogado
    ''' entries; it has no XmlRoot attribute, so its element name and namespace come from the
    ''' property that refers to it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJud
        
        ''' <summary>
        ''' As a Decimal this is never Nothing: an unset amount reads as 0, and only
        ''' _vlrDespCustasSpecified tells a real zero apart from an absent element.
        ''' </summary>
        Private _vlrDespCustas As Decimal
        
        Private _vlrDespCustasSpecified As Boolean
        
        Private _vlrDespAdvogados As Decimal
        
        Private _vlrDespAdvogadosSpecified As Boolean
        
        ''' <summary>
        ''' Starts as Nothing because the constructor does not create it, so calling Add on
        ''' ideAdvogado before assigning a new List throws a NullReferenceException.
        ''' </summary>
        Private _ideAdvogado As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJudIdeAdvogado)
        
        Private _ideAdvogadoSpecified As Boolean
        
        ''' <summary>
        ''' Clearing the three flags here means that assigning vlrDespCustas = 150.25 alone still
        ''' writes nothing; vlrDespCustasSpecified must also be set to True for the element to
        ''' appear.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.vlrDespCustasSpecified = false
            Me.vlrDespAdvogadosSpecified = false
            Me.ideAdvogadoSpecified = false
        End Sub
        
        Public Property vlrDespCustas() As Decimal
            Get
                Return Me._vlrDespCustas
            End Get
            Set
                Me._vlrDespCustas = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, while the serializer still finds it by
        ''' the member-name-plus-Specified naming rule and uses it to include or skip vlrDespCustas.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vlrDespCustasSpecified() As Boolean
            Get
                Return Me._vlrDespCustasSpecified
            End Get
            Set
                Me._vlrDespCustasSpecified = value
            End Set
        End Property
        
        Public Property vlrDespAdvogados() As Decimal
            Get
                Return Me._vlrDespAdvogados
            End Get
            Set
                Me._vlrDespAdvogados = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vlrDespAdvogadosSpecified() As Boolean
            Get
                Return Me._vlrDespAdvogadosSpecified
            End Get
            Set
                Me._vlrDespAdvogadosSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Naming the element on a List property makes the serializer write each item as a sibling
        ''' ideAdvogado element directly inside this element, with no wrapping container; a list of
        ''' two entries gives two consecutive ideAdvogado elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ideAdvogado")>  _
        Public Property ideAdvogado() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJudIdeAdvogado)
            Get
                Return Me._ideAdvogado
            End Get
            Set
                Me._ideAdvogado = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideAdvogadoSpecified() As Boolean
            Get
                Return Me._ideAdvogadoSpecified
            End Get
            Set
                Me._ideAdvogadoSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Maps one entry of the ideAdvogado list above, with a small numeric code, a text identifier
    ''' and a Decimal amount, each with its own presence flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJudIdeAdvogado
        
        ''' <summary>
        ''' SByte limits the code to the range -128 to 127; a larger value fails when it is assigned
        ''' or when it is read from XML, not when it is written.
        ''' </summary>
        Private _tpInscAdvogado As SByte
        
        Private _tpInscAdvogadoSpecified As Boolean
        
        ''' <summary>
        ''' Held as text, so any leading zeros in the identifier are kept exactly as assigned.
        ''' </summary>
        Private _nrInscAdvogado As String
        
        Private _nrInscAdvogadoSpecified As Boolean
        
        Private _vlrAdvogado As Decimal
        
        Private _vlrAdvogadoSpecified As Boolean
        
        ''' <summary>
        ''' All three flags start False, so a list entry that is added but not filled serializes as
        ''' an empty ideAdvogado element.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.tpInscAdvogadoSpecified = false
            Me.nrInscAdvogadoSpecified = false
            Me.vlrAdvogadoSpecified = false
        End Sub
        
        Public Property tpInscAdvogado() As SByte
            Get
                Return Me._tpInscAdvogado
            End Get
            Set
                Me._tpInscAdvogado = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpInscAdvogadoSpecified() As Boolean
            Get
                Return Me._tpInscAdvogadoSpecified
            End Get
            Set
                Me._tpInscAdvogadoSpecified = value
            End Set
        End Property
        
        Public Property nrInscAdvogado() As String
            Get
                Return Me._nrInscAdvogado
            End Get
            Set
                Me._nrInscAdvogado = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nrInscAdvogadoSpecified() As Boolean
            Get
                Return Me._nrInscAdvogadoSpecified
            End Get
            Set
                Me._nrInscAdvogadoSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Defaults to 0 like the other Decimal amounts, and it is emitted only when
        ''' vlrAdvogadoSpecified is True.
        ''' </summary>
        Public Property vlrAdvogado() As Decimal
            Get
                Return Me._vlrAdvogado
            End Get
            Set
                Me._vlrAdvogado = value
            End Set
        End Property
        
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
    
    ''' <summary>
    ''' Maps an element with a single optional text value and its flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudOrigemRecursos
        
        Private _cnpjOrigemRecursos As String
        
        Private _cnpjOrigemRecursosSpecified As Boolean
        
        Public Sub New()
            MyBase.New
            Me.cnpjOrigemRecursosSpecified = false
        End Sub
        
        ''' <summary>
        ''' Stored as given, with no length or digit check, so formatting such as removing
        ''' punctuation must happen before assignment.
        ''' </summary>
        Public Property cnpjOrigemRecursos() As String
            Get
                Return Me._cnpjOrigemRecursos
            End Get
            Set
                Me._cnpjOrigemRecursos = value
            End Set
        End Property
        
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
    
    ''' <summary>
    ''' Maps an element with a date, two text codes and two Decimal amounts, each gated by its own
    ''' Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidExt
        
        ''' <summary>
        ''' A Date cannot be Nothing, so if dtPagtoSpecified is set without assigning dtPagto,
        ''' Date.MinValue is written.
        ''' </summary>
        Private _dtPagto As Date
        
        Private _dtPagtoSpecified As Boolean
        
        Private _tpRendimento As String
        
        Private _tpRendimentoSpecified As Boolean
        
        Private _formaTributacao As String
        
        Private _formaTributacaoSpecified As Boolean
        
        Private _vlrPgto As Decimal
        
        Private _vlrPgtoSpecified As Boolean
        
        Private _vlrRet As Decimal
        
        Private _vlrRetSpecified As Boolean
        
        Public Sub New()
            MyBase.New
            Me.dtPagtoSpecified = false
            Me.tpRendimentoSpecified = false
            Me.formaTributacaoSpecified = false
            Me.vlrPgtoSpecified = false
            Me.vlrRetSpecified = false
        End Sub
        
        ''' <summary>
        ''' The date data type writes only the calendar part in yyyy-MM-dd form; any time of day in
        ''' the Date value is dropped on output and reads back as midnight.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property dtPagto() As Date
            Get
                Return Me._dtPagto
            End Get
            Set
                Me._dtPagto = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dtPagtoSpecified() As Boolean
            Get
                Return Me._dtPagtoSpecified
            End Get
            Set
                Me._dtPagtoSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property is a String but is mapped to the schema integer type, so the text is kept
        ''' and written as assigned rather than converted through a numeric type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property tpRendimento() As String
            Get
                Return Me._tpRendimento
            End Get
            Set
                Me._tpRendimento = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpRendimentoSpecified() As Boolean
            Get
                Return Me._tpRendimentoSpecified
            End Get
            Set
                Me._tpRendimentoSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' No data type is given, so this is written as ordinary string content.
        ''' </summary>
        Public Property formaTributacao() As String
            Get
                Return Me._formaTributacao
            End Get
            Set
                Me._formaTributacao = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property formaTributacaoSpecified() As Boolean
            Get
                Return Me._formaTributacaoSpecified
            End Get
            Set
                Me._formaTributacaoSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' vlrPgto and vlrRet are independent; nothing here checks one against the other or
        ''' requires both flags to match.
        ''' </summary>
        Public Property vlrPgto() As Decimal
            Get
                Return Me._vlrPgto
            End Get
            Set
                Me._vlrPgto = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vlrPgtoSpecified() As Boolean
            Get
                Return Me._vlrPgtoSpecified
            End Get
            Set
                Me._vlrPgtoSpecified = value
            End Set
        End Property
        
        Public Property vlrRet() As Decimal
            Get
                Return Me._vlrRet
            End Get
            Set
                Me._vlrRet = value
            End Set
        End Property
        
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
    
    ''' <summary>
    ''' Groups two optional child objects; both references stay Nothing and both flags stay False
    ''' until the caller fills them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoResidExt
        
        Private _infoEnder As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoEnder
        
        Private _infoEnderSpecified As Boolean
        
        Private _infoFiscal As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoFiscal
        
        Private _infoFiscalSpecified As Boolean
        
        Public Sub New()
            MyBase.New
            Me.infoEnderSpecified = false
            Me.infoFiscalSpecified = false
        End Sub
        
        ''' <summary>
        ''' Assigning an object here does not set infoEnderSpecified, so the child element is
        ''' written only when both the reference and the flag are set.
        ''' </summary>
        Public Property infoEnder() As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoEnder
            Get
                Return Me._infoEnder
            End Get
            Set
                Me._infoEnder = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property infoEnderSpecified() As Boolean
            Get
                Return Me._infoEnderSpecified
            End Get
            Set
                Me._infoEnderSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Follows the same two-step rule as infoEnder: assign the
        ''' ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoFiscal object and set infoFiscalSpecified.
        ''' </summary>
        Public Property infoFiscal() As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoFiscal
            Get
                Return Me._infoFiscal
            End Get
            Set
                Me._infoFiscal = value
            End Set
        End Property
        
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
    
    ''' <summary>
    ''' Maps an element of seven text values, each with its own presence flag, so any subset of them
    ''' can be written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoEnder
        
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
        ''' Clearing all seven flags means that an assigned InfoEnder whose values were never set
        ''' produces an empty element, not missing-data errors.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.paisResidSpecified = false
            Me.dscLogradSpecified = false
            Me.nrLogradSpecified = false
            Me.complemSpecified = false
            Me.bairroSpecified = false
            Me.cidadeSpecified = false
            Me.codPostalSpecified = false
        End Sub
        
        ''' <summary>
        ''' Text is stored unchanged; any code or format that the receiving schema expects must
        ''' already be applied by the caller.
        ''' </summary>
        Public Property paisResid() As String
            Get
                Return Me._paisResid
            End Get
            Set
                Me._paisResid = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property paisResidSpecified() As Boolean
            Get
                Return Me._paisResidSpecified
            End Get
            Set
                Me._paisResidSpecified = value
            End Set
        End Property
        
        Public Property dscLograd() As String
            Get
                Return Me._dscLograd
            End Get
            Set
                Me._dscLograd = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dscLogradSpecified() As Boolean
            Get
                Return Me._dscLogradSpecified
            End Get
            Set
                Me._dscLogradSpecified = value
            End Set
        End Property
        
        Public Property nrLograd() As String
            Get
                Return Me._nrLograd
            End Get
            Set
                Me._nrLograd = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nrLogradSpecified() As Boolean
            Get
                Return Me._nrLogradSpecified
            End Get
            Set
                Me._nrLogradSpecified = value
            End Set
        End Property
        
        Public Property complem() As String
            Get
                Return Me._complem
            End Get
            Set
                Me._complem = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property complemSpecified() As Boolean
            Get
                Return Me._complemSpecified
            End Get
            Set
                Me._complemSpecified = value
            End Set
        End Property
        
        Public Property bairro() As String
            Get
                Return Me._bairro
            End Get
            Set
                Me._bairro = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property bairroSpecified() As Boolean
            Get
                Return Me._bairroSpecified
            End Get
            Set
                Me._bairroSpecified = value
            End Set
        End Property
        
        Public Property cidade() As String
            Get
                Return Me._cidade
            End Get
            Set
                Me._cidade = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cidadeSpecified() As Boolean
            Get
                Return Me._cidadeSpecified
            End Get
            Set
                Me._cidadeSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as a String, so values with letters, spaces or leading zeros survive the round trip
        ''' unchanged.
        ''' </summary>
        Public Property codPostal() As String
            Get
                Return Me._codPostal
            End Get
            Set
                Me._codPostal = value
            End Set
        End Property
        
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
    
    ''' <summary>
    ''' Maps an element with a small numeric indicator and two text values, each with a presence
    ''' flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoFiscal
        
        ''' <summary>
        ''' SByte range -128 to 127, written as plain number text when indNIFSpecified is True.
        ''' </summary>
        Private _indNIF As SByte
        
        Private _indNIFSpecified As Boolean
        
        Private _nifBenef As String
        
        Private _nifBenefSpecified As Boolean
        
        Private _relFontePagad As String
        
        Private _relFontePagadSpecified As Boolean
        
        Public Sub New()
            MyBase.New
            Me.indNIFSpecified = false
            Me.nifBenefSpecified = false
            Me.relFontePagadSpecified = false
        End Sub
        
        Public Property indNIF() As SByte
            Get
                Return Me._indNIF
            End Get
            Set
                Me._indNIF = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property indNIFSpecified() As Boolean
            Get
                Return Me._indNIFSpecified
            End Get
            Set
                Me._indNIFSpecified = value
            End Set
        End Property
        
        Public Property nifBenef() As String
            Get
                Return Me._nifBenef
            End Get
            Set
                Me._nifBenef = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nifBenefSpecified() As Boolean
            Get
                Return Me._nifBenefSpecified
            End Get
            Set
                Me._nifBenefSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like tpRendimento, this is a String mapped to the schema integer type, so its text
        ''' passes through unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property relFontePagad() As String
            Get
                Return Me._relFontePagad
            End Get
            Set
                Me._relFontePagad = value
            End Set
        End Property
        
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
