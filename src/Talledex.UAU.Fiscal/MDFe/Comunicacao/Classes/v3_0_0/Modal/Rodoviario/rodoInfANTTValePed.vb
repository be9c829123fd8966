' Serializes the rodoInfANTTValePed element with XmlSerializer: an array of rodoInfANTTValePedDisp
' items plus one enum value. Each is written only when its Specified flag is True, and reading the
' XML sets the flag for each element found.
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores

Namespace MDFe.Comunicacao.Classes.v3_0_0.Modal.Rodoviario
''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
Public Class rodoInfANTTValePed
    
    ''' <summary>
    ''' The XmlElement attribute with an empty name on disp makes each array item its own element
    ''' named after the property, with no wrapper element.
    ''' </summary>
    Private dispField() As rodoInfANTTValePedDisp
    
    Private dispFieldSpecified As Boolean
    
    ''' <summary>
    ''' An enum, so it always holds a value. categCombVeicSpecified is the only way to leave it out.
    ''' </summary>
    Private categCombVeicField As rodoInfANTTValePedCategCombVeic
    
    Private categCombVeicFieldSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        Me.dispFieldSpecified = false
        Me.categCombVeicFieldSpecified = false
    End Sub
    
    ''' <summary>
    ''' New(True) flags both members. An unassigned categCombVeic is then written as its first enum
    ''' member.
    ''' </summary>
    Public Sub New(ByVal specified As Boolean)
        MyBase.New
        Me.dispFieldSpecified = specified
        Me.categCombVeicFieldSpecified = specified
    End Sub
    
    ''' <summary>
    ''' An empty XmlElement name falls back to the property name, so items serialize as repeated
    ''' disp elements. The comp, infPrazo and infBanc arrays in the other classes carry no such
    ''' attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("")>  _
    Public Property disp() As rodoInfANTTValePedDisp()
        Get
            Return Me.dispField
        End Get
        Set
            Me.dispField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The array is written only when this is True and disp is not Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dispSpecified() As Boolean
        Get
            Return Me.dispFieldSpecified
        End Get
        Set
            Me.dispFieldSpecified = value
        End Set
    End Property
    
    Public Property categCombVeic() As rodoInfANTTValePedCategCombVeic
        Get
            Return Me.categCombVeicField
        End Get
        Set
            Me.categCombVeicField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property categCombVeicSpecified() As Boolean
        Get
            Return Me.categCombVeicFieldSpecified
        End Get
        Set
            Me.categCombVeicFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
