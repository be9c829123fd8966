' Holds the two values of the benefPen child of a deduction entry, each written only when its
' paired Specified flag is True. Both values are strings passed through verbatim, and both flags
' start False, so a new instance produces an empty benefPen element until they are set.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPF

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Diagnostics.DebuggerStepThroughAttribute()> _
    <System.ComponentModel.DesignerCategoryAttribute("code")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")> _
    Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoDetDedBenefPen
        Inherits Object

        ''' <summary>
        ''' cpfDep is kept as text and never converted to a number, so any leading zeros the caller
        ''' supplies are written as given.
        ''' </summary>
        Private _cpfDep As String

        Private _cpfDepSpecified As Boolean = False

        ''' <summary>
        ''' The amount is stored as a string, so its number format is decided by whoever assigns it.
        ''' </summary>
        Private _vlrDepen As String

        Private _vlrDepenSpecified As Boolean = False

        Public Property cpfDep() As String
            Get
                Return Me._cpfDep
            End Get
            Set(ByVal value As String)
                Me._cpfDep = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cpfDepSpecified() As Boolean
            Get
                Return Me._cpfDepSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cpfDepSpecified = value
            End Set
        End Property

        Public Property vlrDepen() As String
            Get
                Return Me._vlrDepen
            End Get
            Set(ByVal value As String)
                Me._vlrDepen = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer sets this to True when it reads a vlrDepen element; otherwise it stays
        ''' False and vlrDepen stays Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrDepenSpecified() As Boolean
            Get
                Return Me._vlrDepenSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrDepenSpecified = value
            End Set
        End Property
    End Class
End Namespace
