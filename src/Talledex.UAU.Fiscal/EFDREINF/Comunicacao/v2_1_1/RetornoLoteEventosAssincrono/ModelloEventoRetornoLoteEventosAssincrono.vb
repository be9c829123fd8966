' Maps two parts of the asynchronous batch-reply schema (namespace
' retornoLoteEventosAssincrono/v1_00_00) onto classes for XmlSerializer: a response status with
' code, description and occurrence list, and the reception data with timestamp, application
' version and protocol. No member uses Order, so elements are written in declaration order. Unlike
' the v2_01_01 models, the list field here starts as Nothing.
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace EFDREINF.Comunicacao.v2_1_1.RetornoLoteEventosAssincrono
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventosAssincrono/v1_00_00")>
Public Class TStatusRetornoAssincrono

    Private cdRespostaField As Integer

    Private descRespostaField As String

    ''' <summary>
    ''' Not pre-created: it is Nothing until set, or until a read finds an &lt;ocorrencias&gt;
    ''' element. Callers must check for Nothing before iterating.
    ''' </summary>
    Private ocorrenciasField As System.Collections.Generic.List(Of TOcorrenciasOcorrencia)

    ''' <summary>
    ''' An Integer, so a missing element reads as 0 and element text that is not a whole number
    ''' makes deserialization fail. With no XmlElement attribute, the element name is the property
    ''' name.
    ''' </summary>
    Public Property cdResposta() As Integer
        Get
            Return Me.cdRespostaField
        End Get
        Set
            Me.cdRespostaField = value
        End Set
    End Property

    Public Property descResposta() As String
        Get
            Return Me.descRespostaField
        End Get
        Set
            Me.descRespostaField = value
        End Set
    End Property

    ''' <summary>
    ''' Wrapped list: items are read from and written as &lt;ocorrencia&gt; children of an
    ''' &lt;ocorrencias&gt; element. Nothing items are skipped on write.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("ocorrencia", IsNullable:=False)>
    Public Property ocorrencias() As System.Collections.Generic.List(Of TOcorrenciasOcorrencia)
        Get
            Return Me.ocorrenciasField
        End Get
        Set
            Me.ocorrenciasField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventosAssincrono/v1_00_00")>
Public Class TDadosRecepcao

    Private dhRecepcaoField As Date

    Private versaoAplicativoRecepcaoField As String

    Private protocoloEnvioField As String

    ''' <summary>
    ''' Read as xs:dateTime. A missing element leaves Date's default value, and text that does not
    ''' parse as a date makes deserialization fail.
    ''' </summary>
    Public Property dhRecepcao() As Date
        Get
            Return Me.dhRecepcaoField
        End Get
        Set
            Me.dhRecepcaoField = value
        End Set
    End Property

    Public Property versaoAplicativoRecepcao() As String
        Get
            Return Me.versaoAplicativoRecepcaoField
        End Get
        Set
            Me.versaoAplicativoRecepcaoField = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text and passed through unchanged.
    ''' </summary>
    Public Property protocoloEnvio() As String
        Get
            Return Me.protocoloEnvioField
        End Get
        Set
            Me.protocoloEnvioField = value
        End Set
    End Property
End Class
End Namespace
