' Describes one contracting party for the MDF-e XML: a name and three possible identifiers, CNPJ,
' CPF and idEstrangeiro, all kept as strings. Each has a Boolean Specified partner that is never
' written as an element. The XML serializer checks that partner before writing the value and sets
' it when reading the value back.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.Modal.Rodoviario
''' <summary>
    '''<para>Informações dos Contratantes do serviço de transporte. Esta tag pode ser utilizada para informar as notas de entrada para formação do CIOT (art. 8, II da Resolução ANTT 5.820/2018). </para>
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.portalfiscal.inf.br/mdfe")>  _
    Partial Public Class rodoInfANTTInfContratante
        
        ''' <summary>
        ''' Stored without validation. It is written only when xNomeSpecified is True, so an empty
        ''' string with the flag on still produces an empty element.
        ''' </summary>
        Private _xNome As String
        
        Private _xNomeSpecified As Boolean
        
        Private _CNPJ As String
        
        Private _CNPJSpecified As Boolean
        
        Private _CPF As String
        
        Private _CPFSpecified As Boolean
        
        Private _idEstrangeiro As String
        
        Private _idEstrangeiroSpecified As Boolean
        
        ''' <summary>
        ''' Starts with all four flags False, which is also the Boolean default. A new instance
        ''' therefore serializes to an element with no children.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._xNomeSpecified = false
            Me._CNPJSpecified = false
            Me._CPFSpecified = false
            Me._idEstrangeiroSpecified = false
        End Sub
        
        ''' <summary>
        ''' Sets every flag to the argument. With True, the name and all three identifiers are
        ''' flagged at once, so clear the flags of identifiers that do not apply.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            Me._xNomeSpecified = specified
            Me._CNPJSpecified = specified
            Me._CPFSpecified = specified
            Me._idEstrangeiroSpecified = specified
        End Sub
        
        Public Property xNome() As String
            Get
                Return Me._xNome
            End Get
            Set
                Me._xNome = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xNomeSpecified() As Boolean
            Get
                Return Me._xNomeSpecified
            End Get
            Set
                Me._xNomeSpecified = value
            End Set
        End Property
        
        Public Property CNPJ() As String
            Get
                Return Me._CNPJ
            End Get
            Set
                Me._CNPJ = value
            End Set
        End Property
        
        ''' <summary>
        ''' Gate for CNPJ. The class does not keep CNPJSpecified, CPFSpecified and
        ''' idEstrangeiroSpecified mutually exclusive, so a caller choosing one identifier must
        ''' leave the other two off.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CNPJSpecified() As Boolean
            Get
                Return Me._CNPJSpecified
            End Get
            Set
                Me._CNPJSpecified = value
            End Set
        End Property
        
        Public Property CPF() As String
            Get
                Return Me._CPF
            End Get
            Set
                Me._CPF = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CPFSpecified() As Boolean
            Get
                Return Me._CPFSpecified
            End Get
            Set
                Me._CPFSpecified = value
            End Set
        End Property
        
        Public Property idEstrangeiro() As String
            Get
                Return Me._idEstrangeiro
            End Get
            Set
                Me._idEstrangeiro = value
            End Set
        End Property
        
        ''' <summary>
        ''' Gate for idEstrangeiro. The serializer sets it to True when that element appears in the
        ''' input being read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property idEstrangeiroSpecified() As Boolean
            Get
                Return Me._idEstrangeiroSpecified
            End Get
            Set
                Me._idEstrangeiroSpecified = value
            End Set
        End Property
    End Class
End Namespace
