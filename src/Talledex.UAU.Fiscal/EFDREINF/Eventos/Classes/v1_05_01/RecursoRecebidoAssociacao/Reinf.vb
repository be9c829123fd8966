Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.Certificado

Namespace EFDREINF.Eventos.Classes.v1_05_01.RecursoRecebidoAssociacao

#Region "Classes de associação de recursos recebidos a investimentos ou custeio da entidade"

    ''' <summary>
    ''' Raíz do XML do evento de Associação de recursos recebidos a investimentos ou custeio da entidade
    ''' </summary>
    ''' <remarks>Esta classe não contém a propriedade ID, pois seu conteúdo (valor) é calculado a partir
    ''' das informações do próprio documento e estas propriedades do XML não são processadas no enveloped.
    ''' O ID para este evento é montado é depois:
    ''' ID + Tipo de Inscrição +  Número de Inscrição + perApur + Sequencial
    ''' O sequencial é gerado com o próprio RedimInsc 
    ''' </remarks>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Reinf

        ''' <summary>
        ''' This root has no XmlRoot or XmlType namespace. Serialized directly, it produces a Reinf
        ''' root element in no namespace, unlike the reopening event's root. There is no constructor
        ''' either, so evtAssocDespRec stays Nothing until assigned, and a Nothing member is left
        ''' out of the XML.
        ''' </summary>
        Private _evtAssocDespRec As ReinfEvtAssocDespRec
        Private _Signature As SignatureType


        Public Property evtAssocDespRec() As ReinfEvtAssocDespRec
            Get
                Return Me._evtAssocDespRec
            End Get
            Set
                Me._evtAssocDespRec = Value
            End Set
        End Property

        ''' <summary>
        ''' Elemento opcional.
        ''' </summary>
        <XmlElement([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
        Public Property Signature() As SignatureType
            Get
                ' Written in the XML Signature namespace. With no Specified flag, it appears
                ' whenever Signature is not Nothing.
                Return Me._Signature
            End Get
            Set
                Me._Signature = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Raíz do evento de associação de recursos recebidos a investimentos
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtAssocDespRec
        ''' <summary>
        ''' Objeto obrigatório, sem possibilidade de repetição.
        ''' </summary>
        Private _ideEvento As ReinfEvtAssocDespRecIdeEvento
        ''' <summary>
        ''' Elemento opcional.
        ''' </summary>
        Private _ideEventoSpecified As Boolean
        ''' <summary>
        ''' Objeto obrigatório, sem possibilidade de repetição.
        ''' </summary>
        Private _ideContri As ReinfEvtAssocDespRecIdeContri
        ''' <summary>
        ''' Elemento opcional.
        ''' </summary>
        Private _ideContriSpecified As Boolean
        ''' <summary>
        ''' Identificador de mensagem.
        ''' </summary>
        Private _id As String
        ''' <summary>
        ''' Elemento opcional.
        ''' </summary>
        Private _idSpecified As Boolean

        ''' <summary>
        ''' All flags start False. A populated ideEvento or ideContri is therefore still dropped
        ''' from the XML until its flag is set True.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.idSpecified = False
        End Sub

        ''' <summary>
        ''' Objeto obrigatório, sem possibilidade de repetição.
        ''' </summary>
        Public Property ideEvento() As ReinfEvtAssocDespRecIdeEvento
            Get
                Return Me._ideEvento
            End Get
            Set
                Me._ideEvento = Value
            End Set
        End Property

        ''' <summary>
        ''' Elemento opcional.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set
                Me._ideEventoSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Objeto obrigatório, sem possibilidade de repetição.
        ''' </summary>
        Public Property ideContri() As ReinfEvtAssocDespRecIdeContri
            Get
                Return Me._ideContri
            End Get
            Set
                Me._ideContri = Value
            End Set
        End Property

        ''' <summary>
        ''' Elemento opcional.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set
                Me._ideContriSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Identificador de mensagem.
        ''' </summary>
        <XmlAttributeAttribute()>
        Public Property id() As String
            Get
                ' id serializes as the id attribute of the event, and only while idSpecified is
                ' True.
                Return Me._id
            End Get
            Set
                Me._id = Value
            End Set
        End Property

        ''' <summary>
        ''' Elemento opcional.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Public Property idSpecified() As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set
                Me._idSpecified = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Classe da identificação do contribuinte que está associando recursos recebidos da CCR
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtAssocDespRecIdeContri

        ''' <summary>
        ''' tpInsc is a Byte, so only 0 to 255 can be stored. A flagged but never-assigned value is
        ''' written as 0.
        ''' </summary>
        Private _tpInsc As Byte
        Private _tpInscSpecified As Boolean
        Private _nrInsc As String
        Private _nrInscSpecified As Boolean
        ''' <summary>
        ''' ideEstab is gated by ideEstabSpecified. An assigned establishment is not written while
        ''' the flag is False.
        ''' </summary>
        Private _ideEstab As ReinfEvtAssocDespRecIdeContriIdeEstab
        Private _ideEstabSpecified As Boolean

        ''' <summary>
        ''' A fresh instance writes an empty ideContri element until tpInsc, nrInsc and ideEstab are
        ''' each flagged.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
            Me.ideEstabSpecified = False
        End Sub
        ''' <summary>
        ''' Tipo de inscrição do contribuinte que está associando os recursos recebidos da CCR.
        ''' </summary>
        Public Property tpInsc() As Byte
            Get
                Return Me._tpInsc
            End Get
            Set
                Me._tpInsc = Value
            End Set
        End Property
        ''' <summary>
        ''' Elemento opcional.
        ''' </summary>
        <XmlIgnore()> _
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set
                Me._tpInscSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' nrInsc is written as given. The serializer does not compare it with the establishment's
        ''' CNPJ base or check its digits.
        ''' </summary>
        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set
                Me._nrInsc = Value
            End Set
        End Property

        ''' <summary>
        ''' Elemento opcional.
        ''' </summary>
        <XmlIgnore()> _
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set
                Me._nrInscSpecified = Value
            End Set
        End Property
        ''' <summary>
        '''	Registro com dados identificadores do estabelecimento que está associando os recursos recebidos da CCR, com CNPJ base idêntico ao do contribuinte.
        ''' </summary>
        Public Property ideEstab() As ReinfEvtAssocDespRecIdeContriIdeEstab
            Get
                Return Me._ideEstab
            End Get
            Set
                Me._ideEstab = Value
            End Set
        End Property

        ''' <summary>
        ''' Elemento opcional.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property ideEstabSpecified() As Boolean
            Get
                Return Me._ideEstabSpecified
            End Get
            Set
                Me._ideEstabSpecified = Value
            End Set
        End Property
    End Class

#End Region
End Namespace
