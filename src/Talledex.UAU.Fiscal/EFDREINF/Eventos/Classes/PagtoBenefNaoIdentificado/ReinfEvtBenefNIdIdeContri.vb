' Holds the contributor identification for the unidentified-beneficiary payment event, which
' XmlSerializer maps into the event's schema namespace. The parent ReinfEvtBenefNId holds it in
' ideContri, and writes it only when ideContriSpecified is True. The caller must set each value
' and its matching flag together.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBenefNaoIdentificado
    
    ''' <summary>
    ''' Contributor identification. Both members are omitted from the XML until their Specified
    ''' flags are set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4040PagtoBenefNaoIdentificado/v2_01_02")> _
    Public Class ReinfEvtBenefNIdIdeContri
        
        ''' <summary>
        ''' Byte holds 0 to 255. Because it is a value type, 0 cannot mean "unset"; only
        ''' tpInscSpecified decides whether the element is written.
        ''' </summary>
        Private _tpInsc As Byte
        
        Private _tpInscSpecified As Boolean
        
        Private _nrInsc As String
        
        Private _nrInscSpecified As Boolean
        
        ''' <summary>
        ''' Setting the flags to False only restates the Boolean default. If the parent's flag is
        ''' True, a fresh instance is written as an empty ideContri element.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._tpInscSpecified = false
            Me._nrInscSpecified = false
        End Sub
        
        Public Property tpInsc() As Byte
            Get
                Return Me._tpInsc
            End Get
            Set
                Me._tpInsc = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the serializer from treating this flag as data. It then works only as
        ''' the switch for the tpInsc element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set
                Me._tpInscSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Filling nrInsc alone changes nothing in the output. nrInscSpecified must also be True.
        ''' </summary>
        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set
                Me._nrInsc = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set
                Me._nrInscSpecified = value
            End Set
        End Property
    End Class
End Namespace
