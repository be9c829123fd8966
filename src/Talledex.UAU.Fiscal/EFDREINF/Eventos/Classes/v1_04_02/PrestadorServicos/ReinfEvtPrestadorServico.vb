' Models the service-provider event as an XmlSerializer tree. A Reinf root element in the event's
' schema namespace holds the evtServPrest event and an XML digital signature. The event holds the
' event and taxpayer identification, the service details and an id attribute. Each member except
' Signature has an XmlIgnore Specified flag that starts False and decides whether it is written.
' The root creates its event object up front, so callers fill it in place, but they must still set
' evtServPrestSpecified before serializing.
#Region "Imports"

Imports System.Xml.Serialization

#End Region

Namespace EFDREINF.Eventos.Classes.v1_04_02.PrestadorServicos

    ''' <summary>
    ''' AnonymousType with XmlRoot makes this class the document root, named Reinf in the event
    ''' namespace; IsNullable False means Nothing is never written as an xsi:nil root.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
        System.SerializableAttribute(),
        System.ComponentModel.DesignerCategoryAttribute("code"),
        XmlType(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtPrestadorServicos/v1_04_00"),
        XmlRoot([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtPrestadorServicos/v1_04_00", IsNullable:=False)>
    Public Class Reinf

#Region "Properties"

        ''' <summary>
        ''' Created eagerly, unlike _Signature, so evtServPrest is not Nothing unless a caller
        ''' assigns Nothing to it.
        ''' </summary>
        Private _evtServPrest As New ReinfEvtServPrest()
        ''' <summary>
        ''' Signature has no Specified companion, so it is written whenever it is not Nothing and
        ''' omitted otherwise; its element goes in the xmldsig namespace instead of the event
        ''' namespace.
        ''' </summary>
        Private _Signature As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
        Private _evtServPrestSpecified As Boolean

#End Region

#Region "Construtor"

        ''' <summary>
        ''' The flag starts False, so a root serialized straight after construction carries no event
        ''' element even though the event object already exists.
        ''' </summary>
        Public Sub New()
            Me.evtServPrestSpecified = False
        End Sub

#End Region

#Region "Métodos de Acesso"

        'REGISTRO: EVTSERVPREST - EVENTO DE SERVIÇOS PRESTADOS POR PESSOAS JURÍDICAS
        Public Property evtServPrest As ReinfEvtServPrest
            Get
                Return Me._evtServPrest
            End Get
            Set(value As ReinfEvtServPrest)
                Me._evtServPrest = value
            End Set
        End Property

        'Assinatura
        <XmlElement([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature() As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
            Get
                Return Me._Signature
            End Get
            Set(value As Global.Talledex.UAU.Fiscal.Certificado.SignatureType)
                Me._Signature = value
            End Set
        End Property

        <XmlIgnore()> Public Property evtServPrestSpecified As Boolean
            Get
                Return Me._evtServPrestSpecified
            End Get
            Set(value As Boolean)
                Me._evtServPrestSpecified = value
            End Set
        End Property

#End Region
    End Class

    ''' <summary>
    ''' The event body: event identification, taxpayer identification, service details and an id
    ''' attribute, each with its own flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
        System.SerializableAttribute(),
        System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServPrest

#Region "Properties"

        ''' <summary>
        ''' Identification of the event and of the taxpayer uses shared types from Tipos rather than
        ''' classes declared in this file.
        ''' </summary>
        Private _ideEvento As Tipos.TIdeEventoRecibo
        Private _ideEventoSpecified As Boolean
        Private _ideContri As Tipos.TIdeContribuinte
        Private _ideContriSpecified As Boolean
        ''' <summary>
        ''' Starts as Nothing, unlike the root's eager event object, so a caller must create and
        ''' assign it before filling service details.
        ''' </summary>
        Private _infoServPrest As ReinfEvtServPrestInfoServPrest
        Private _infoServPrestSpecified As Boolean
        Private _id As String
        Private _idSpecified As Boolean

#End Region

#Region "Construtor"

        Public Sub New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.infoServPrestSpecified = False
            Me.idSpecified = False
        End Sub

#End Region

#Region "Métodos de Acesso"

        'REGISTRO: IDEEVENTO - IDENTIFICAÇÃO DO EVENTO
        Public Property ideEvento As Tipos.TIdeEventoRecibo
            Get
                Return Me._ideEvento
            End Get
            Set(value As Tipos.TIdeEventoRecibo)
                Me._ideEvento = value
            End Set
        End Property

        <XmlIgnore()> Public Property ideEventoSpecified As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set(value As Boolean)
                Me._ideEventoSpecified = value
            End Set
        End Property

        'REGISTRO: IDECONTRI - IDENTIFICAÇÃO DO CONTRIBUINTE
        Public Property ideContri As Tipos.TIdeContribuinte
            Get
                Return Me._ideContri
            End Get
            Set(value As Tipos.TIdeContribuinte)
                Me._ideContri = value
            End Set
        End Property

        <XmlIgnore()> Public Property ideContriSpecified As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set(value As Boolean)
                Me._ideContriSpecified = value
            End Set
        End Property

        'REGISTRO: INFOSERVPREST - INFORMAÇÕES DE SERVIÇOS PRESTADOS
        Public Property infoServPrest As ReinfEvtServPrestInfoServPrest
            Get
                Return Me._infoServPrest
            End Get
            Set(value As ReinfEvtServPrestInfoServPrest)
                Me._infoServPrest = value
            End Set
        End Property

        <XmlIgnore()> Public Property infoServPrestSpecified As Boolean
            Get
                Return Me._infoServPrestSpecified
            End Get
            Set(value As Boolean)
                Me._infoServPrestSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute of the event element rather than a child, typed xs:ID, and
        ''' emitted only while idSpecified is True.
        ''' </summary>
        <XmlAttribute(DataType:="ID")>
        Public Property id As String
            Get
                Return Me._id
            End Get
            Set(value As String)
                Me._id = value
            End Set
        End Property

        <XmlIgnore()> Public Property idSpecified As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set(value As Boolean)
                Me._idSpecified = value
            End Set
        End Property

#End Region
    End Class

    ''' <summary>
    ''' Taxpayer identification as an inscription type code plus an inscription number, each
    ''' optional by its own flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
        System.SerializableAttribute(),
        System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServPrestIdeContri

#Region "Properties"

        ''' <summary>
        ''' As UInteger the code cannot be negative and is mapped to xs:unsignedInt.
        ''' </summary>
        Private _tpInsc As UInteger
        Private _tpInscSpecified As Boolean
        Private _nrInsc As String
        Private _nrInscSpecified As Boolean

#End Region

#Region "Construtor"

        Public Sub New()
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
        End Sub

#End Region

#Region "Métodos de Acesso"

        Public Property tpInsc As UInteger
            Get
                Return Me._tpInsc
            End Get
            Set(value As UInteger)
                Me._tpInsc = value
            End Set
        End Property

        <XmlIgnore()> Public Property tpInscSpecified As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set(value As Boolean)
                Me._tpInscSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as String, so leading zeros in the number are written as supplied; a Nothing value
        ''' writes no element even when the flag is True.
        ''' </summary>
        Public Property nrInsc As String
            Get
                Return Me._nrInsc
            End Get
            Set(value As String)
                Me._nrInsc = value
            End Set
        End Property

        <XmlIgnore()> Public Property nrInscSpecified As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(value As Boolean)
                Me._nrInscSpecified = value
            End Set
        End Property

#End Region
    End Class

End Namespace
