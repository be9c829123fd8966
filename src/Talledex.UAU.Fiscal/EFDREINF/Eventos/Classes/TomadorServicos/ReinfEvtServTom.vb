' Holds the body of the services-taken event as plain classes mapped by XmlSerializer.
' ReinfEvtServTom wraps the header, the taxpayer block and infoServTom. infoServTom wraps one
' establishment or site block, which in turn points to the service-provider data. The classes only
' store values; nothing is validated or computed. They have no Specified flags, so a reference
' member is written whenever it is not Nothing, and a Byte member is always written.
Namespace EFDREINF.Eventos.Classes.TomadorServicos

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTom

        Private _ideEvento As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoRecibo

        Private _ideContri As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte

        Private _infoServTom As ReinfEvtServTomInfoServTom

        Private _id As String

        ''' <summary>
        ''' The serializer writes these properties as child elements in the order they are declared:
        ''' ideEvento, ideContri, then infoServTom. Moving a property changes where its element
        ''' appears.
        ''' </summary>
        Public Property ideEvento() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoRecibo
            Get
                Return Me._ideEvento
            End Get
            Set(ByVal value As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoRecibo)
                Me._ideEvento = value
            End Set
        End Property

        Public Property ideContri() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
            Get
                Return Me._ideContri
            End Get
            Set(ByVal value As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte)
                Me._ideContri = value
            End Set
        End Property

        Public Property infoServTom() As ReinfEvtServTomInfoServTom
            Get
                Return Me._infoServTom
            End Get
            Set(ByVal value As ReinfEvtServTomInfoServTom)
                Me._infoServTom = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an xs:ID attribute on the event element, not as a child element. A Nothing
        ''' value leaves the attribute out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set(ByVal value As String)
                Me._id = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTomInfoServTom

        ''' <summary>
        ''' This is a single reference, not a list, so each infoServTom element carries at most one
        ''' ideEstabObra block.
        ''' </summary>
        Private _ideEstabObra As ReinfEvtServTomInfoServTomIdeEstabObra

        Public Property ideEstabObra() As ReinfEvtServTomInfoServTomIdeEstabObra
            Get
                Return Me._ideEstabObra
            End Get
            Set(ByVal value As ReinfEvtServTomInfoServTomIdeEstabObra)
                Me._ideEstabObra = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObra

        ''' <summary>
        ''' Byte fields have no Specified flag, so an unassigned tpInscEstab or indObra is still
        ''' written, as 0. Only codes from 0 to 255 fit.
        ''' </summary>
        Private _tpInscEstab As Byte

        ''' <summary>
        ''' Kept as a string, so leading zeros and any punctuation in the registration number are
        ''' written exactly as stored.
        ''' </summary>
        Private _nrInscEstab As String

        Private _indObra As Byte

        Private _idePrestServ As ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServ

        Public Property tpInscEstab() As Byte
            Get
                Return Me._tpInscEstab
            End Get
            Set(ByVal value As Byte)
                Me._tpInscEstab = value
            End Set
        End Property

        Public Property nrInscEstab() As String
            Get
                Return Me._nrInscEstab
            End Get
            Set(ByVal value As String)
                Me._nrInscEstab = value
            End Set
        End Property

        Public Property indObra() As Byte
            Get
                Return Me._indObra
            End Get
            Set(ByVal value As Byte)
                Me._indObra = value
            End Set
        End Property

        ''' <summary>
        ''' While this is Nothing, no idePrestServ element is written after indObra.
        ''' </summary>
        Public Property idePrestServ() As ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServ
            Get
                Return Me._idePrestServ
            End Get
            Set(ByVal value As ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServ)
                Me._idePrestServ = value
            End Set
        End Property
    End Class
End Namespace
