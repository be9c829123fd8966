' Serializes one rodoInfANTTInfPagInfBanc item, held in the infBanc array of rodoInfANTTInfPag,
' with XmlSerializer. All four members are strings, each with a Specified flag that decides
' whether its element is written and that is set to True when the element is read. No member
' validates or formats its text, and nothing here makes the members mutually exclusive. Any
' combination that is flagged and not Nothing is written, in declaration order.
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
Public Class rodoInfANTTInfPagInfBanc
    
    ''' <summary>
    ''' A string member is emitted only when its flag is True and its value is not Nothing. A
    ''' flagged Nothing adds no element.
    ''' </summary>
    Private CNPJIPEFField As String
    
    Private CNPJIPEFFieldSpecified As Boolean
    
    ''' <summary>
    ''' PIX has its own flag, independent of codBanco and codAgencia. Setting one group does not
    ''' clear the other.
    ''' </summary>
    Private PIXField As String
    
    Private PIXFieldSpecified As Boolean
    
    ''' <summary>
    ''' Bank and agency codes are kept as text, so leading zeros survive exactly as supplied.
    ''' </summary>
    Private codAgenciaField As String
    
    Private codAgenciaFieldSpecified As Boolean
    
    Private codBancoField As String
    
    Private codBancoFieldSpecified As Boolean
    
    ''' <summary>
    ''' Starts with all four flags False, so assigning values without flags yields an empty infBanc
    ''' element.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.CNPJIPEFFieldSpecified = false
        Me.PIXFieldSpecified = false
        Me.codAgenciaFieldSpecified = false
        Me.codBancoFieldSpecified = false
    End Sub
    
    ''' <summary>
    ''' Sets all four flags to the argument. New(True) followed by assigning only PIX still writes
    ''' just PIX, because the Nothing strings are skipped.
    ''' </summary>
    Public Sub New(ByVal specified As Boolean)
        MyBase.New
        Me.CNPJIPEFFieldSpecified = specified
        Me.PIXFieldSpecified = specified
        Me.codAgenciaFieldSpecified = specified
        Me.codBancoFieldSpecified = specified
    End Sub
    
    Public Property CNPJIPEF() As String
        Get
            Return Me.CNPJIPEFField
        End Get
        Set
            Me.CNPJIPEFField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlSerializer pairs this ignored Boolean with CNPJIPEF by name. Leave it False to omit
    ''' CNPJIPEF.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CNPJIPEFSpecified() As Boolean
        Get
            Return Me.CNPJIPEFFieldSpecified
        End Get
        Set
            Me.CNPJIPEFFieldSpecified = value
        End Set
    End Property
    
    Public Property PIX() As String
        Get
            Return Me.PIXField
        End Get
        Set
            Me.PIXField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property PIXSpecified() As Boolean
        Get
            Return Me.PIXFieldSpecified
        End Get
        Set
            Me.PIXFieldSpecified = value
        End Set
    End Property
    
    Public Property codAgencia() As String
        Get
            Return Me.codAgenciaField
        End Get
        Set
            Me.codAgenciaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property codAgenciaSpecified() As Boolean
        Get
            Return Me.codAgenciaFieldSpecified
        End Get
        Set
            Me.codAgenciaFieldSpecified = value
        End Set
    End Property
    
    Public Property codBanco() As String
        Get
            Return Me.codBancoField
        End Get
        Set
            Me.codBancoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property codBancoSpecified() As Boolean
        Get
            Return Me.codBancoFieldSpecified
        End Get
        Set
            Me.codBancoFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
