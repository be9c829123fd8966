' Holds eight string values that the XmlSerializer maps to child elements of an anonymous type in
' the evt4020PagtoBeneficiarioPJ v2_01_02 namespace, with each element named after its property.
' Each value has a companion flag ending in Specified, which controls whether the element is
' written and is set to True when the element is read. An instance is reached through the endExt
' property of ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExt. That parent's
' endExtSpecified flag must also be True for any of these fields to reach the output.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPJ
    <Serializable(), _
        DebuggerStepThrough(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
        System.ComponentModel.DesignerCategoryAttribute("code"), _
        System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
            Namespace:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02")> _
    Public Class ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExtEndExt

        ''' <summary>
        ''' Every field here is a string, so this class does no conversion or formatting and the
        ''' stored text is written exactly as it is.
        ''' </summary>
        Private _dscLograd As String

        Private _dscLogradSpecified As Boolean

        Private _nrLograd As String

        Private _nrLogradSpecified As Boolean

        Private _complem As String

        Private _complemSpecified As Boolean

        Private _bairro As String

        Private _bairroSpecified As Boolean

        Private _cidade As String

        Private _cidadeSpecified As Boolean

        Private _estado As String

        Private _estadoSpecified As Boolean

        Private _codPostal As String

        Private _codPostalSpecified As Boolean

        Private _telef As String

        Private _telefSpecified As Boolean

        ''' <summary>
        ''' Because all eight flags start False, a new instance that the parent has switched on
        ''' serializes as an empty endExt element until at least one field is flagged.
        ''' </summary>
        Public Sub New()
            dscLogradSpecified = False
            nrLogradSpecified = False
            complemSpecified = False
            bairroSpecified = False
            cidadeSpecified = False
            estadoSpecified = False
            codPostalSpecified = False
            telefSpecified = False
        End Sub

        ''' <summary>
        ''' dscLograd is written only when dscLogradSpecified is True; a value assigned while the
        ''' flag is False is silently left out.
        ''' </summary>
        Public Property dscLograd() As String
            Get
                Return _dscLograd
            End Get
            Set(ByVal value As String)
                _dscLograd = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property dscLogradSpecified() As Boolean
            Get
                Return _dscLogradSpecified
            End Get
            Set(ByVal value As Boolean)
                _dscLogradSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' As a string, nrLograd keeps any letters, leading zeros or separators exactly as they
        ''' were assigned.
        ''' </summary>
        Public Property nrLograd() As String
            Get
                Return _nrLograd
            End Get
            Set(ByVal value As String)
                _nrLograd = value
            End Set
        End Property

        ''' <summary>
        ''' On reading, the serializer sets this flag to True only if an nrLograd element was
        ''' present, so code that consumes parsed data can tell an absent element from an empty one.
        ''' </summary>
        <XmlIgnore()> _
        Public Property nrLogradSpecified() As Boolean
            Get
                Return _nrLogradSpecified
            End Get
            Set(ByVal value As Boolean)
                _nrLogradSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' An empty string with complemSpecified True still produces an empty complem element,
        ''' which differs from leaving the flag False and writing nothing.
        ''' </summary>
        Public Property complem() As String
            Get
                Return _complem
            End Get
            Set(ByVal value As String)
                _complem = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property complemSpecified() As Boolean
            Get
                Return _complemSpecified
            End Get
            Set(ByVal value As Boolean)
                _complemSpecified = value
            End Set
        End Property

        Public Property bairro() As String
            Get
                Return _bairro
            End Get
            Set(ByVal value As String)
                _bairro = value
            End Set
        End Property

        ''' <summary>
        ''' When bairro is read back, both the value and this flag are restored, so passing a parsed
        ''' object back to the serializer writes the same set of elements.
        ''' </summary>
        <XmlIgnore()> _
        Public Property bairroSpecified() As Boolean
            Get
                Return _bairroSpecified
            End Get
            Set(ByVal value As Boolean)
                _bairroSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' cidade takes no length or character check here; any text assigned is passed straight to
        ''' the serializer.
        ''' </summary>
        Public Property cidade() As String
            Get
                Return _cidade
            End Get
            Set(ByVal value As String)
                _cidade = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property cidadeSpecified() As Boolean
            Get
                Return _cidadeSpecified
            End Get
            Set(ByVal value As Boolean)
                _cidadeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' estado behaves like the other strings: the flag alone decides presence, and the stored
        ''' value is never altered.
        ''' </summary>
        Public Property estado() As String
            Get
                Return _estado
            End Get
            Set(ByVal value As String)
                _estado = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property estadoSpecified() As Boolean
            Get
                Return _estadoSpecified
            End Get
            Set(ByVal value As Boolean)
                _estadoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text, a value such as "01234" keeps its leading zero, which a numeric type
        ''' would lose.
        ''' </summary>
        Public Property codPostal() As String
            Get
                Return _codPostal
            End Get
            Set(ByVal value As String)
                _codPostal = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property codPostalSpecified() As Boolean
            Get
                Return _codPostalSpecified
            End Get
            Set(ByVal value As Boolean)
                _codPostalSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' telef keeps punctuation and spacing exactly as given, and no pattern is enforced in this
        ''' class.
        ''' </summary>
        Public Property telef() As String
            Get
                Return _telef
            End Get
            Set(ByVal value As String)
                _telef = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore hides this flag from the XML; the serializer uses it only by name, pairing
        ''' telefSpecified with telef.
        ''' </summary>
        <XmlIgnore()> _
        Public Property telefSpecified() As Boolean
            Get
                Return _telefSpecified
            End Get
            Set(ByVal value As Boolean)
                _telefSpecified = value
            End Set
        End Property

    End Class

End Namespace
