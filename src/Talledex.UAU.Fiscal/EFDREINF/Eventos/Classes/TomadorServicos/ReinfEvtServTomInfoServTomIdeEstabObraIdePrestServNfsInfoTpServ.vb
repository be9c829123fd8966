' Holds one group of string values for XmlSerializer to read and write. Each value has a paired
' Boolean property whose name ends in Specified. The serializer checks that flag before writing
' the matching element, and sets it to True when it reads the element back. The flag properties
' carry XmlIgnore, so they never appear in the XML themselves. The constructor leaves every flag
' False, so callers must set both a value and its flag before that value is written.
Namespace EFDREINF.Eventos.Classes.TomadorServicos
''' <summary>
''' Serializable also allows runtime serialization of instances beyond XML. DesignerCategory("code")
''' makes design tools open the class as code rather than in a designer.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfsInfoTpServ
    
    ''' <summary>
    ''' Every value, including the amounts, is kept as a String, so nothing here parses, rounds or
    ''' formats numbers. Whatever text the caller assigns is what gets written, apart from XML
    ''' escaping.
    ''' </summary>
    Private tpServicoField As String
    
    ''' <summary>
    ''' This is tpServicoField's companion flag. The same value-plus-flag pairing repeats for every
    ''' field below, and each flag only controls its own element.
    ''' </summary>
    Private tpServicoFieldSpecified As Boolean
    
    Private vlrBaseRetField As String
    
    Private vlrBaseRetFieldSpecified As Boolean
    
    Private vlrRetencaoField As String
    
    Private vlrRetencaoFieldSpecified As Boolean
    
    Private vlrRetSubField As String
    
    Private vlrRetSubFieldSpecified As Boolean
    
    Private vlrNRetPrincField As String
    
    Private vlrNRetPrincFieldSpecified As Boolean
    
    Private vlrServicos15Field As String
    
    Private vlrServicos15FieldSpecified As Boolean
    
    Private vlrServicos20Field As String
    
    Private vlrServicos20FieldSpecified As Boolean
    
    Private vlrServicos25Field As String
    
    Private vlrServicos25FieldSpecified As Boolean
    
    Private vlrAdicionalField As String
    
    Private vlrAdicionalFieldSpecified As Boolean
    
    Private vlrNRetAdicField As String
    
    Private vlrNRetAdicFieldSpecified As Boolean
    
    ''' <summary>
    ''' Every flag starts False. For example, assigning vlrRetencao = "X" on its own still produces
    ''' no vlrRetencao element until vlrRetencaoSpecified is also set to True.
    ''' </summary>
    Public Sub New()
        Me.tpServicoSpecified = False
        Me.vlrBaseRetSpecified = False
        Me.vlrRetencaoSpecified = False
        Me.vlrRetSubSpecified = False
        Me.vlrNRetPrincSpecified = False
        Me.vlrServicos15Specified = False
        Me.vlrServicos20Specified = False
        Me.vlrServicos25Specified = False
        Me.vlrAdicionalSpecified = False
        Me.vlrNRetAdicSpecified = False
    End Sub
    
    ''' <summary>
    ''' The accessor passes values straight through. It does not trim or check length, and setting
    ''' it does not touch tpServicoSpecified.
    ''' </summary>
    Public Property tpServico() As String
        Get
            Return Me.tpServicoField
        End Get
        Set
            Me.tpServicoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlSerializer ties this flag to tpServico through the Specified suffix on the name. Renaming
    ''' either property silently breaks that link.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpServicoSpecified() As Boolean
        Get
            Return Me.tpServicoFieldSpecified
        End Get
        Set
            Me.tpServicoFieldSpecified = value
        End Set
    End Property
    
    Public Property vlrBaseRet() As String
        Get
            Return Me.vlrBaseRetField
        End Get
        Set
            Me.vlrBaseRetField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrBaseRetSpecified() As Boolean
        Get
            Return Me.vlrBaseRetFieldSpecified
        End Get
        Set
            Me.vlrBaseRetFieldSpecified = value
        End Set
    End Property
    
    Public Property vlrRetencao() As String
        Get
            Return Me.vlrRetencaoField
        End Get
        Set
            Me.vlrRetencaoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrRetencaoSpecified() As Boolean
        Get
            Return Me.vlrRetencaoFieldSpecified
        End Get
        Set
            Me.vlrRetencaoFieldSpecified = value
        End Set
    End Property
    
    Public Property vlrRetSub() As String
        Get
            Return Me.vlrRetSubField
        End Get
        Set
            Me.vlrRetSubField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrRetSubSpecified() As Boolean
        Get
            Return Me.vlrRetSubFieldSpecified
        End Get
        Set
            Me.vlrRetSubFieldSpecified = value
        End Set
    End Property
    
    Public Property vlrNRetPrinc() As String
        Get
            Return Me.vlrNRetPrincField
        End Get
        Set
            Me.vlrNRetPrincField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrNRetPrincSpecified() As Boolean
        Get
            Return Me.vlrNRetPrincFieldSpecified
        End Get
        Set
            Me.vlrNRetPrincFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' vlrServicos15, vlrServicos20 and vlrServicos25 are independent elements: setting one flag
    ''' writes only that element. Nothing here checks how their texts relate to vlrBaseRet or to
    ''' each other.
    ''' </summary>
    Public Property vlrServicos15() As String
        Get
            Return Me.vlrServicos15Field
        End Get
        Set
            Me.vlrServicos15Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrServicos15Specified() As Boolean
        Get
            Return Me.vlrServicos15FieldSpecified
        End Get
        Set
            Me.vlrServicos15FieldSpecified = value
        End Set
    End Property
    
    Public Property vlrServicos20() As String
        Get
            Return Me.vlrServicos20Field
        End Get
        Set
            Me.vlrServicos20Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrServicos20Specified() As Boolean
        Get
            Return Me.vlrServicos20FieldSpecified
        End Get
        Set
            Me.vlrServicos20FieldSpecified = value
        End Set
    End Property
    
    Public Property vlrServicos25() As String
        Get
            Return Me.vlrServicos25Field
        End Get
        Set
            Me.vlrServicos25Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrServicos25Specified() As Boolean
        Get
            Return Me.vlrServicos25FieldSpecified
        End Get
        Set
            Me.vlrServicos25FieldSpecified = value
        End Set
    End Property
    
    Public Property vlrAdicional() As String
        Get
            Return Me.vlrAdicionalField
        End Get
        Set
            Me.vlrAdicionalField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrAdicionalSpecified() As Boolean
        Get
            Return Me.vlrAdicionalFieldSpecified
        End Get
        Set
            Me.vlrAdicionalFieldSpecified = value
        End Set
    End Property
    
    Public Property vlrNRetAdic() As String
        Get
            Return Me.vlrNRetAdicField
        End Get
        Set
            Me.vlrNRetAdicField = value
        End Set
    End Property
    
    ''' <summary>
    ''' After deserialization this reads True only if a vlrNRetAdic element was present in the
    ''' input. That lets a caller tell an absent element from one holding an empty string.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrNRetAdicSpecified() As Boolean
        Get
            Return Me.vlrNRetAdicFieldSpecified
        End Get
        Set
            Me.vlrNRetAdicFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
