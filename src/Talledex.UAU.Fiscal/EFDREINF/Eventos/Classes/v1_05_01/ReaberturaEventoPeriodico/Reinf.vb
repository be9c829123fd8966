Imports Talledex.UAU.Fiscal.Certificado
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.ReaberturaEventoPeriodico

#Region "Classes de reabertura de evento periódico"

    ''' <summary>
    ''' Raíz do XML do evento de reabertura de evento periódico
    ''' </summary>
    ''' <remarks>Esta classe não contém a propriedade ID, pois seu conteúdo (valor) é calculado a partir
    ''' das informações do próprio documento e estas propriedades do XML não são processadas no enveloped.
    ''' O ID para este evento é montado é depois:
    ''' ID + Tipo de Inscrição +  Número de Inscrição + perApur + Sequencial
    ''' O sequencial é gerado com o próprio RedimInsc 
    ''' Ainda, não possui tipo Complexo, assim seu namespace não possui caminho complexo
    ''' </remarks>
    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtReabreEvPer/v1_05_01"), _
     XmlRoot([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtReabreEvPer/v1_05_01", IsNullable:=False)> _
    Public Class Reinf
        ''' <summary>
        ''' Objeto obrigatório.
        ''' </summary>
        Private _evtReabreEvPer As ReinfEvtReabreEvPer
        ''' <summary>
        ''' Elemento opcional.
        ''' </summary>
        Private _Signature As SignatureType

        ''' <summary>
        ''' Construtor, apenas inicializando o objeto na variável interna.
        ''' </summary>
        Public Sub New()
            ' Unlike the other event root, this constructor creates the event object up front, so
            ' evtReabreEvPer is never Nothing on a fresh instance. Its own flags still start
            ' False, so it serializes as an empty element until they are set.
            MyBase.New()
            Me._evtReabreEvPer = New ReinfEvtReabreEvPer
        End Sub

        ''' <summary>
        ''' Objeto obrigatório.
        ''' </summary>
        Public Property evtReabreEvPer() As ReinfEvtReabreEvPer
            Get
                Return Me._evtReabreEvPer
            End Get
            Set(ByVal value As ReinfEvtReabreEvPer)
                Me._evtReabreEvPer = value
            End Set
        End Property

        ''' <summary>
        ''' Elemento opcional.
        ''' </summary>
        <XmlElement([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
        Public Property Signature() As SignatureType
            Get
                ' Written in the XML Signature namespace, not the event namespace. There is no
                ' SignatureSpecified flag, so the element appears whenever Signature is not
                ' Nothing and is omitted when it is Nothing.
                Return Me._Signature
            End Get
            Set
                Me._Signature = Value
            End Set
        End Property

    End Class
    

    ''' <summary>
    ''' Composição da Reabertura de evento periódico
    ''' </summary>
    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtReabreEvPer

        ''' <summary>
        ''' Informações gerais do evento
        ''' Objeto obrigatório    
        ''' </summary>
        Private _ideEvento As TIdeEventoPeriodico
        ''' <summary>
        ''' ideEvento is written only while this flag is True, even when ideEvento holds an object.
        ''' The constructor leaves it False, so a filled-in ideEvento is silently dropped until the
        ''' flag is set.
        ''' </summary>
        Private _ideEventoSpecified As Boolean
        ''' <summary>
        ''' Identificação do contribuinte
        ''' Objeto obrigatório
        ''' </summary>
        Private _ideContri As TIdeContribuinte
        ''' <summary>
        ''' The same gating applies to ideContri. An assigned contributor is not serialized while
        ''' this flag is False.
        ''' </summary>
        Private _ideContriSpecified As Boolean

        ''' <summary>
        ''' Identificador de mensagem. Atributo obrigatório.
        ''' </summary>
        Private _id As String
        ''' <summary>
        ''' Gates the id attribute. While False, the attribute is left off entirely, whatever id
        ''' contains.
        ''' </summary>
        Private _idSpecified As Boolean

        ''' <summary>
        ''' A new event writes an empty evtReabreEvPer element with no id attribute until the caller
        ''' sets all three flags.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.idSpecified = False
        End Sub

        ''' <summary>
        ''' Informações gerais do evento
        ''' Objeto obrigatório    
        ''' </summary>
        Public Property ideEvento() As TIdeEventoPeriodico
            Get
                Return Me._ideEvento
            End Get
            Set(value As TIdeEventoPeriodico)
                Me._ideEvento = value
            End Set
        End Property

        ''' <summary>
        ''' Elemento de preechimento não obrigatório.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set(value As Boolean)
                Me._ideEventoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Identificação do contribuinte
        ''' Objeto obrigatório
        ''' </summary>
        Public Property ideContri() As TIdeContribuinte
            Get
                Return Me._ideContri
            End Get
            Set(value As TIdeContribuinte)
                Me._ideContri = value
            End Set
        End Property

        ''' <summary>
        ''' Elemento de preechimento não obrigatório.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set(value As Boolean)
                Me._ideContriSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Identificador de mensagem. Atributo obrigatório.
        ''' </summary>
        <XmlAttribute(DataType:="ID")> _
        Public Property id() As String
            Get
                ' DataType "ID" maps the attribute to xs:ID. Such a value must be an NCName, so it
                ' cannot start with a digit or contain spaces, and it must be unique within the
                ' document.
                Return Me._id
            End Get
            Set(value As String)
                Me._id = value
            End Set
        End Property

        ''' <summary>
        ''' Elemento de preechimento não obrigatório.
        ''' </summary>
        <XmlIgnore()> _
        Public Property idSpecified() As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set(value As Boolean)
                Me._idSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Identificação do contribuinte
    ''' Obrigatório em todos os membros
    ''' </summary>
    <Serializable(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
         System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtReabreEvPerIdeContri
        ''' <summary>
        ''' 1 - CNPJ                        Matriz ou Filial
        ''' 3 - CEI, CPF em construção      Obra de construção civil desonerado
        ''' </summary>
        Private _tpInsc As UInt32
        ''' <summary>
        ''' tpInsc is a UInt32 value type with no null state. With tpInscSpecified True and nothing
        ''' assigned, 0 is written, which is neither of the codes listed above.
        ''' </summary>
        Private _tpInscSpecified As Boolean
        ''' <summary>
        ''' nrInsc is written as given, with no length or digit check. Its flag is independent of
        ''' tpInscSpecified, so one can be emitted without the other.
        ''' </summary>
        Private _nrInsc As String
        Private _nrInscSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so a fresh instance writes an empty element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
        End Sub

        ''' <summary>
        ''' 1 - CNPJ                        Matriz ou Filial
        ''' 3 - CEI, CPF em construção      Obra de construção civil desonerado
        ''' </summary>
        Public Property tpInsc() As UInt32
            Get
                Return Me._tpInsc
            End Get
            Set(value As UInt32)
                Me._tpInsc = value
            End Set
        End Property

        ''' <summary>
        ''' Elemento de preechimento não obrigatório.
        ''' </summary>
        <XmlIgnore()> _
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set(value As Boolean)
                Me._tpInscSpecified = value
            End Set
        End Property

        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set(value As String)
                Me._nrInsc = value
            End Set
        End Property

        ''' <summary>
        ''' Elemento de preechimento não obrigatório
        ''' </summary>
        <XmlIgnore()> _
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(value As Boolean)
                Me._nrInscSpecified = value
            End Set
        End Property
        
    End Class

    ''' <summary>
    ''' identificação do evento de Reabertura de Evento Periódico
    ''' Obrigatório em todos os membros
    ''' </summary>
    <Serializable(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
         System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtReabreEvPerIdeEvento
        ''' <summary>
        ''' Período de apuração a ser reaberto: AAAA-MM 
        ''' </summary>
        Private _perApur As String
        ''' <summary>
        ''' Elemento de preechimento não obrigatório.
        ''' </summary>
        Private _perApurSpecified As Boolean

        ''' <summary>
        '''	Identificação do ambiente de geração das informações: 1 - Produção 2 - Produção restrita (Dados ficcionais)
        ''' </summary>
        Private _tpAmb As UInt32
        ''' <summary>
        ''' Elemento de preechimento não obrigatório.
        ''' </summary>
        Private _tpAmbSpecified As Boolean

        ''' <summary>
        ''' Identificação do processo de emissão do arquivo: 1 – Aplicativo do contribuinte. Define qual aplicativo gerou o aquivo: aplicativo do contribuinte ou aplicativo governamental. Trata-se de uma identificação obrigatória. 
        ''' </summary>
        Private _procEmi As UInt32
        ''' <summary>
        ''' Elemento de preechimento não obrigatório.
        ''' </summary>
        Private _procEmiSpecified As Boolean

        ''' <summary>
        ''' Versão do processo de emissão do arquivo. 
        ''' </summary>
        Private _verProc As String
        ''' <summary>
        ''' Elemento de preechimento não obrigatório.
        ''' </summary>
        Private _verProcSpecified As Boolean

        ''' <summary>
        ''' All four identification fields start unflagged. perApur, tpAmb, procEmi and verProc must
        ''' each have their own flag set to appear in the XML.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.perApurSpecified = False
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        ''' <summary>
        ''' Período de apuração a ser reaberto: AAAA-MM 
        ''' </summary>
        Public Property perApur() As String
            Get
                ' perApur is a plain string. The serializer does not check the AAAA-MM shape, so a
                ' malformed period is written unchanged.
                Return Me._perApur
            End Get
            Set(value As String)
                Me._perApur = value
            End Set
        End Property

        ''' <summary>
        ''' Elemento de preechimento não obrigatório.
        ''' </summary>
        <XmlIgnore()> _
        Public Property perApurSpecified() As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(value As Boolean)
                Me._perApurSpecified = value
            End Set
        End Property

        '''<summary>
        '''	Identificação do ambiente de geração das informações: 1 - Produção 2 - Produção restrita (Dados ficcionais)
        ''' </summary>
        Public Property tpAmb() As UInt32
            Get
                ' No range check is made. Any UInt32 is accepted and written, not only 1 or 2, and
                ' 0 goes out if tpAmbSpecified is True but tpAmb was never assigned.
                Return Me._tpAmb
            End Get
            Set(value As UInt32)
                Me._tpAmb = value
            End Set
        End Property

        ''' <summary>
        ''' Elemento de preechimento não obrigatório.
        ''' </summary>
        <XmlIgnore()> _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Identificação do processo de emissão do arquivo: 1 – Aplicativo do contribuinte. Define qual aplicativo gerou o aquivo: aplicativo do contribuinte ou aplicativo governamental. Trata-se de uma identificação obrigatória. 
        ''' </summary>
        Public Property procEmi() As UInt32
            Get
                ' procEmi likewise accepts any UInt32. The default 0 is written when the flag is
                ' set but no value was assigned.
                Return Me._procEmi
            End Get
            Set(value As UInt32)
                Me._procEmi = value
            End Set
        End Property

        ''' <summary>
        ''' Elemento de preechimento não obrigatório.
        ''' </summary>
        <XmlIgnore()> _
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Versão do processo de emissão do arquivo. 
        ''' </summary>
        Public Property verProc() As String
            Get
                ' verProc is text written as given. Leaving verProcSpecified False omits it even
                ' when a version string is assigned.
                Return Me._verProc
            End Get
            Set(value As String)
                Me._verProc = value
            End Set
        End Property

        ''' <summary>
        ''' Elemento de preechimento não obrigatório.
        ''' </summary>
        <XmlIgnore()> _
        Public Property verProcSpecified() As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(value As Boolean)
                Me._verProcSpecified = value
            End Set
        End Property

    End Class

#End Region
End Namespace
