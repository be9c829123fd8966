' Hold two XML nodes of the evt4099FechamentoDirf schema namespace as plain string properties,
' each paired with a Boolean Specified flag. XmlSerializer reads each flag to decide whether to
' write the element, and sets it when it reads that element back. Both constructors clear every
' flag, so a new object serializes to an empty element until the caller assigns a value and also
' sets its matching flag to True. Assigning the value alone emits nothing.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.FechamentoDirf
	
	
    ''' <summary>
    ''' AnonymousType means the schema defines this node inline, so XmlSerializer takes the element
    ''' name from the property that holds it, not from the class name. The child elements are
    ''' written in the evt4099 namespace given here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4099FechamentoDirf/v2_01_02")>  _
    Public Class ReinfEvtFechIdeRespInf
        
        Private _nmResp As String
        
        Private _nmRespSpecified As Boolean
        
        Private _cpfResp As String
        
        Private _cpfRespSpecified As Boolean
        
        Private _telefone As String
        
        Private _telefoneSpecified As Boolean
        
        Private _email As String
        
        Private _emailSpecified As Boolean
        
        ''' <summary>
        ''' Clears all four flags, so none of nmResp, cpfResp, telefone or email is serialized until
        ''' a caller switches its flag on.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.nmRespSpecified = false
            Me.cpfRespSpecified = false
            Me.telefoneSpecified = false
            Me.emailSpecified = false
        End Sub
        
        Public Property nmResp() As String
            Get
                Return Me._nmResp
            End Get
            Set
                Me._nmResp = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer pairs the flag with nmResp
        ''' only through the Specified suffix on the same name, so renaming either property breaks
        ''' the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nmRespSpecified() As Boolean
            Get
                Return Me._nmRespSpecified
            End Get
            Set
                Me._nmRespSpecified = value
            End Set
        End Property
        
        Public Property cpfResp() As String
            Get
                Return Me._cpfResp
            End Get
            Set
                Me._cpfResp = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cpfRespSpecified() As Boolean
            Get
                Return Me._cpfRespSpecified
            End Get
            Set
                Me._cpfRespSpecified = value
            End Set
        End Property
        
        Public Property telefone() As String
            Get
                Return Me._telefone
            End Get
            Set
                Me._telefone = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property telefoneSpecified() As Boolean
            Get
                Return Me._telefoneSpecified
            End Get
            Set
                Me._telefoneSpecified = value
            End Set
        End Property
        
        Public Property email() As String
            Get
                Return Me._email
            End Get
            Set
                Me._email = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property emailSpecified() As Boolean
            Get
                Return Me._emailSpecified
            End Get
            Set
                Me._emailSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4099FechamentoDirf/v2_01_02")>  _
    Public Class ReinfEvtFechInfoFech
        
        Private _fechRet As String
        
        Private _fechRetSpecified As Boolean
        
        ''' <summary>
        ''' With fechRetSpecified False from here, serializing a new object gives an empty element
        ''' even after fechRet is assigned, unless the flag is also set to True.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.fechRetSpecified = false
        End Sub
        
        Public Property fechRet() As String
            Get
                Return Me._fechRet
            End Get
            Set
                Me._fechRet = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fechRetSpecified() As Boolean
            Get
                Return Me._fechRetSpecified
            End Get
            Set
                Me._fechRetSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
