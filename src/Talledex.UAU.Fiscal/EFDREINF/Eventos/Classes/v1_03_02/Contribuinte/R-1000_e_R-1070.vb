' Defines the classes XmlSerializer maps to and from one event. The root ReinfEvtInfoContri has
' ideEvento, ideContri and infoContri children plus an id attribute. infoContri holds a single
' Item whose runtime type selects the element name: inclusao, alteracao or exclusao. An alteracao
' in turn holds idePeriodo, infoCadastro and novaValidade. Every member has a Specified companion
' that the serializer checks before writing and sets after reading, and every constructor starts
' those flags at False. Building an event therefore means creating each nested object, assigning
' it to its parent and setting the parent's matching flag.
Namespace EFDREINF.Eventos.Classes.v1_03_02.Contribuinte
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContri
    
    ''' <summary>
    ''' This is typed as Tipos.TIdeEvento, not the ReinfEvtInfoContriIdeEvento class declared
    ''' further down. An ideEvento value must therefore be built from the Tipos type.
    ''' </summary>
    Private ideEventoField As Tipos.TIdeEvento
    
    Private ideEventoFieldSpecified As Boolean
    
    ''' <summary>
    ''' Like ideEvento, this uses Tipos.TIdeContribuinte rather than the ReinfEvtInfoContriIdeContri
    ''' class in this file.
    ''' </summary>
    Private ideContriField As Tipos.TIdeContribuinte
    
    Private ideContriFieldSpecified As Boolean
    
    Private infoContriField As ReinfEvtInfoContriInfoContri
    
    Private infoContriFieldSpecified As Boolean
    
    Private idField As String
    
    Private idFieldSpecified As Boolean
    
    ''' <summary>
    ''' A root that has ideEvento assigned but ideEventoSpecified still False serializes without an
    ''' ideEvento element. Callers must set each child and its flag together.
    ''' </summary>
    Public Sub New()
        Me.ideEventoSpecified = False
        Me.ideContriSpecified = False
        Me.infoContriSpecified = False
        Me.idSpecified = False
    End Sub
    
    Public Property ideEvento() As Tipos.TIdeEvento
        Get
            Return Me.ideEventoField
        End Get
        Set
            Me.ideEventoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideEventoSpecified() As Boolean
        Get
            Return Me.ideEventoFieldSpecified
        End Get
        Set
            Me.ideEventoFieldSpecified = value
        End Set
    End Property
    
    Public Property ideContri() As Tipos.TIdeContribuinte
        Get
            Return Me.ideContriField
        End Get
        Set
            Me.ideContriField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideContriSpecified() As Boolean
        Get
            Return Me.ideContriFieldSpecified
        End Get
        Set
            Me.ideContriFieldSpecified = value
        End Set
    End Property
    
    Public Property infoContri() As ReinfEvtInfoContriInfoContri
        Get
            Return Me.infoContriField
        End Get
        Set
            Me.infoContriField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoContriSpecified() As Boolean
        Get
            Return Me.infoContriFieldSpecified
        End Get
        Set
            Me.infoContriFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataType ID makes XmlSerializer write id as an xs:ID attribute on the root element, not as a
    ''' child element. idSpecified still decides whether the attribute appears.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property idSpecified() As Boolean
        Get
            Return Me.idFieldSpecified
        End Get
        Set
            Me.idFieldSpecified = value
        End Set
    End Property
End Class


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContriIdeContri
    
    ''' <summary>
    ''' tpInsc is a UInteger, so an unset value reads 0. While tpInscSpecified is False that 0 is
    ''' never written. Once the flag is set, even 0 is emitted.
    ''' </summary>
    Private tpInscField As UInteger
    
    Private tpInscFieldSpecified As Boolean
    
    Private nrInscField As String
    
    Private nrInscFieldSpecified As Boolean
    
    Public Sub New()
        Me.tpInscSpecified = False
        Me.nrInscSpecified = False
    End Sub
    
    Public Property tpInsc() As UInteger
        Get
            Return Me.tpInscField
        End Get
        Set
            Me.tpInscField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscSpecified() As Boolean
        Get
            Return Me.tpInscFieldSpecified
        End Get
        Set
            Me.tpInscFieldSpecified = value
        End Set
    End Property
    
    Public Property nrInsc() As String
        Get
            Return Me.nrInscField
        End Get
        Set
            Me.nrInscField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscSpecified() As Boolean
        Get
            Return Me.nrInscFieldSpecified
        End Get
        Set
            Me.nrInscFieldSpecified = value
        End Set
    End Property
End Class


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContriIdeEvento
    
    ''' <summary>
    ''' tpAmb and procEmi are value types and cannot be Nothing. Their Specified flags are therefore
    ''' the only way to tell a real 0 from an absent element. verProc, a String, can also be
    ''' Nothing.
    ''' </summary>
    Private tpAmbField As UInteger
    
    Private tpAmbFieldSpecified As Boolean
    
    Private procEmiField As UInteger
    
    Private procEmiFieldSpecified As Boolean
    
    Private verProcField As String
    
    Private verProcFieldSpecified As Boolean
    
    Public Sub New()
        Me.tpAmbSpecified = False
        Me.procEmiSpecified = False
        Me.verProcSpecified = False
    End Sub
    
    Public Property tpAmb() As UInteger
        Get
            Return Me.tpAmbField
        End Get
        Set
            Me.tpAmbField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpAmbSpecified() As Boolean
        Get
            Return Me.tpAmbFieldSpecified
        End Get
        Set
            Me.tpAmbFieldSpecified = value
        End Set
    End Property
    
    Public Property procEmi() As UInteger
        Get
            Return Me.procEmiField
        End Get
        Set
            Me.procEmiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property procEmiSpecified() As Boolean
        Get
            Return Me.procEmiFieldSpecified
        End Get
        Set
            Me.procEmiFieldSpecified = value
        End Set
    End Property
    
    Public Property verProc() As String
        Get
            Return Me.verProcField
        End Get
        Set
            Me.verProcField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property verProcSpecified() As Boolean
        Get
            Return Me.verProcFieldSpecified
        End Get
        Set
            Me.verProcFieldSpecified = value
        End Set
    End Property
End Class


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContriInfoContri
    
    ''' <summary>
    ''' This is Object so that one field can hold whichever of the three types listed on Item is
    ''' used. Only one of the three elements can be present at a time.
    ''' </summary>
    Private itemField As Object
    
    Private itemFieldSpecified As Boolean
    
    Public Sub New()
        Me.ItemSpecified = False
    End Sub
    
    ''' <summary>
    ''' XmlSerializer picks the element name from the runtime type. A
    ''' ReinfEvtInfoContriInfoContriAlteracao instance is written as alteracao, and reading an
    ''' exclusao element yields a ReinfEvtInfoContriInfoContriExclusao. Assigning any other type
    ''' makes serialization fail with an InvalidOperationException.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("inclusao", GetType(ReinfEvtInfoContriInfoContriInclusao)),  _
     System.Xml.Serialization.XmlElementAttribute("alteracao", GetType(ReinfEvtInfoContriInfoContriAlteracao)),  _
     System.Xml.Serialization.XmlElementAttribute("exclusao", GetType(ReinfEvtInfoContriInfoContriExclusao))>  _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set
            Me.itemField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemSpecified() As Boolean
        Get
            Return Me.itemFieldSpecified
        End Get
        Set
            Me.itemFieldSpecified = value
        End Set
    End Property
End Class


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContriInfoContriAlteracao
    
    ''' <summary>
    ''' This uses Tipos.TIdePeriodo, not the ReinfEvtInfoContriInfoContriAlteracaoIdePeriodo class
    ''' declared after this one.
    ''' </summary>
    Private idePeriodoField As Tipos.TIdePeriodo
    
    Private idePeriodoFieldSpecified As Boolean
    
    Private infoCadastroField As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastro
    
    Private infoCadastroFieldSpecified As Boolean
    
    Private novaValidadeField As ReinfEvtInfoContriInfoContriAlteracaoNovaValidade
    
    Private novaValidadeFieldSpecified As Boolean
    
    ''' <summary>
    ''' All three parts start unflagged. An alteracao with only idePeriodo flagged is written as an
    ''' alteracao element containing idePeriodo alone.
    ''' </summary>
    Public Sub New()
        Me.idePeriodoSpecified = False
        Me.infoCadastroSpecified = False
        Me.novaValidadeSpecified = False
    End Sub
    
    Public Property idePeriodo() As Tipos.TIdePeriodo
        Get
            Return Me.idePeriodoField
        End Get
        Set
            Me.idePeriodoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property idePeriodoSpecified() As Boolean
        Get
            Return Me.idePeriodoFieldSpecified
        End Get
        Set
            Me.idePeriodoFieldSpecified = value
        End Set
    End Property
    
    Public Property infoCadastro() As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastro
        Get
            Return Me.infoCadastroField
        End Get
        Set
            Me.infoCadastroField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoCadastroSpecified() As Boolean
        Get
            Return Me.infoCadastroFieldSpecified
        End Get
        Set
            Me.infoCadastroFieldSpecified = value
        End Set
    End Property
    
    Public Property novaValidade() As ReinfEvtInfoContriInfoContriAlteracaoNovaValidade
        Get
            Return Me.novaValidadeField
        End Get
        Set
            Me.novaValidadeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property novaValidadeSpecified() As Boolean
        Get
            Return Me.novaValidadeFieldSpecified
        End Get
        Set
            Me.novaValidadeFieldSpecified = value
        End Set
    End Property
End Class


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContriInfoContriAlteracaoIdePeriodo
    
    ''' <summary>
    ''' iniValid and fimValid are plain strings. Nothing here checks their format or compares one
    ''' with the other.
    ''' </summary>
    Private iniValidField As String
    
    Private iniValidFieldSpecified As Boolean
    
    Private fimValidField As String
    
    Private fimValidFieldSpecified As Boolean
    
    ''' <summary>
    ''' Both flags start False, so a new instance serializes as an empty element until the caller
    ''' flags a bound.
    ''' </summary>
    Public Sub New()
        Me.iniValidSpecified = False
        Me.fimValidSpecified = False
    End Sub
    
    Public Property iniValid() As String
        Get
            Return Me.iniValidField
        End Get
        Set
            Me.iniValidField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property iniValidSpecified() As Boolean
        Get
            Return Me.iniValidFieldSpecified
        End Get
        Set
            Me.iniValidFieldSpecified = value
        End Set
    End Property
    
    Public Property fimValid() As String
        Get
            Return Me.fimValidField
        End Get
        Set
            Me.fimValidField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fimValidSpecified() As Boolean
        Get
            Return Me.fimValidFieldSpecified
        End Get
        Set
            Me.fimValidFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
