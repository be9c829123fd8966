' Declares the root Reinf element of a batch return document in the retornoLoteEventos namespace,
' holding a single retornoLoteEventos child of type ReinfRetornoLoteEventos.
Imports System.Xml.Serialization
Imports System
Imports System.Xml

Namespace EFDREINF.Comunicacao.v1_5_1.RetornoLoteEventos
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01", IsNullable:=false)>  _
    Partial Public Class Reinf
        
        ''' <summary>
        ''' Created by the constructor, which XmlSerializer also runs when reading, so it is
        ''' non-null even if the XML lacks the element; assign Nothing to omit it on write.
        ''' </summary>
        Private retornoLoteEventosField As ReinfRetornoLoteEventos
        
        Public Sub New()
            MyBase.New
            Me.retornoLoteEventosField = New ReinfRetornoLoteEventos()
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property retornoLoteEventos() As ReinfRetornoLoteEventos
            Get
                Return Me.retornoLoteEventosField
            End Get
            Set
                Me.retornoLoteEventosField = value
            End Set
        End Property
        
    End Class
    
End Namespace
