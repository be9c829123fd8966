' Holds the issuer group of an electronic invoice as a data object that XmlSerializer turns into
' XML and back, with only getters and setters and no logic of its own. Every value property is
' paired with an XmlIgnore Boolean named after it plus Specified. The serializer reads that flag
' to decide whether the element is written, and sets it when the element is found while reading.
' The document number goes through a choice: CpfCnpj is written under the CNPJ or CPF name that
' CpfCnpjElementName selects. Callers must set each value and its flag together, or the element is
' left out.
Imports System.Xml.Serialization
Imports System.ComponentModel.DataAnnotations
Imports UAU.Interfaces.Infra.Classes.interfaces.repositorio
Imports UAU.Comp.DAO

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' TAG: Grupo de informação do Emitente da Nota Fiscal Eletrônica
    ''' DRIVERS: GRUPO EMITENTE - ([ EMPRESA ] + [ PARCEIROS COM VÍNCULO NO  EMPRESAS ] )
    ''' TAGS PARCEIRAS: - NFe.infNFe.Dest
    '''                 - NFe.infNFe.CobrancaCartaoNFe
    ''' </summary>
    ''' <remarks>Grupo de informação do Emitente da Nota Fiscal Eletrônica</remarks>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeEmit

        ''' <summary>
        ''' Holds either a CNPJ or a CPF as text; which element name it gets is decided only by
        ''' _CpfCnpjElementName, never by inspecting the digits.
        ''' </summary>
        Private _CpfCnpj As String
        Private _CpfCnpjSpecified As Boolean

        ''' <summary>
        ''' Starts at the enum's zero value, so if a caller never sets it, the number is written
        ''' under whichever ItemChoiceType member has that value.
        ''' </summary>
        Private _CpfCnpjElementName As ItemChoiceType

        Private _xNome As String

        Private _xNomeSpecified As Boolean


        Private _xFant As String

        Private _xFantSpecified As Boolean


        Private _enderEmit As TEnderEmi

        Private _enderEmitSpecified As Boolean


        Private _IE As String

        Private _IESpecified As Boolean


        Private _IEST As String

        Private _IESTSpecified As Boolean


        Private _IM As String

        Private _IMSpecified As Boolean


        Private _CNAE As String

        Private _CNAESpecified As Boolean


        Private _CRT As TNFeInfNFeEmitCRT

        Private _CRTSpecified As Boolean
        ''' <summary>
        '''Atributo inicialização tipo TEnderEmi
        ''' </summary>
        Public Sub New()
            MyBase.New()

            ' Boolean fields already start False; assigning them here makes explicit that a new
            ' issuer writes no optional element until a caller turns its flag on.
            Me._CpfCnpjSpecified = False
            Me._xNomeSpecified = false
            Me._xFantSpecified = false
            ' Creates the address object up front so callers can fill its fields without a null
            ' check; it still stays out of the XML until enderEmitSpecified is set to True.
            Me._enderEmit = New TEnderEmi()
            Me._enderEmitSpecified = false
            Me._IESpecified = False
            Me._IESTSpecified = False
            Me._IMSpecified = False
            Me._CNAESpecified = False
            Me._CRTSpecified = False
        End Sub

        ''' <summary>
        ''' The two XmlElement attributes map the same string to either the CNPJ or the CPF element.
        ''' XmlChoiceIdentifier names the property whose ItemChoiceType value picks between them, so
        ''' that enum needs members named CNPJ and CPF for the serializer to match.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)), _
         Global.System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)), _
         Global.System.Xml.Serialization.XmlChoiceIdentifierAttribute("CpfCnpjElementName")>
        Public Property CpfCnpj() As String
            Get
                Return Me._CpfCnpj
            End Get
            Set
                Me._CpfCnpj = Value
            End Set
        End Property

        ''' <summary>
        ''' Found by XmlSerializer through its name; while False, CpfCnpj is omitted even if it
        ''' holds text.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CpfCnpjSpecified() As Boolean
            Get
                Return Me._CpfCnpjSpecified
            End Get
            Set
                Me._CpfCnpjSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the selector itself out of the XML; the serializer uses it only to
        ''' choose the element name when writing, and fills it from the name found when reading.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CpfCnpjElementName() As ItemChoiceType
            Get
                Return Me._CpfCnpjElementName
            End Get
            Set
                Me._CpfCnpjElementName = Value
            End Set
        End Property

        ''' <summary>
        ''' Has no XmlElement attribute, so the element is written under the property's own name, as
        ''' with the other plain properties below.
        ''' </summary>
        Public Property xNome() As String
            Get
                Return Me._xNome
            End Get
            Set
                Me._xNome = Value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xNomeSpecified() As Boolean
            Get
                Return Me._xNomeSpecified
            End Get
            Set
                Me._xNomeSpecified = Value
            End Set
        End Property

        Public Property xFant() As String
            Get
                Return Me._xFant
            End Get
            Set
                Me._xFant = Value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xFantSpecified() As Boolean
            Get
                Return Me._xFantSpecified
            End Get
            Set
                Me._xFantSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Assigning a new address does not touch enderEmitSpecified; the flag has to be set
        ''' separately for the address to be written.
        ''' </summary>
        Public Property enderEmit() As TEnderEmi
            Get
                Return Me._enderEmit
            End Get
            Set
                Me._enderEmit = Value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enderEmitSpecified() As Boolean
            Get
                Return Me._enderEmitSpecified
            End Get
            Set
                Me._enderEmitSpecified = Value
            End Set
        End Property

        Public Property IE() As String
            Get
                Return Me._IE
            End Get
            Set
                Me._IE = Value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IESpecified() As Boolean
            Get
                Return Me._IESpecified
            End Get
            Set
                Me._IESpecified = Value
            End Set
        End Property

        Public Property IEST() As String
            Get
                Return Me._IEST
            End Get
            Set
                Me._IEST = Value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IESTSpecified() As Boolean
            Get
                Return Me._IESTSpecified
            End Get
            Set
                Me._IESTSpecified = Value
            End Set
        End Property

        Public Property IM() As String
            Get
                Return Me._IM
            End Get
            Set
                Me._IM = Value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IMSpecified() As Boolean
            Get
                Return Me._IMSpecified
            End Get
            Set
                Me._IMSpecified = Value
            End Set
        End Property

        Public Property CNAE() As String
            Get
                Return Me._CNAE
            End Get
            Set
                Me._CNAE = Value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CNAESpecified() As Boolean
            Get
                Return Me._CNAESpecified
            End Get
            Set
                Me._CNAESpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' As an enum, CRT always holds some value, so CRTSpecified is the only thing that tells an
        ''' unset regime apart from the enum's zero member.
        ''' </summary>
        Public Property CRT() As TNFeInfNFeEmitCRT
            Get
                Return Me._CRT
            End Get
            Set
                Me._CRT = Value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CRTSpecified() As Boolean
            Get
                Return Me._CRTSpecified
            End Get
            Set
                Me._CRTSpecified = Value
            End Set
        End Property


    End Class

End Namespace
