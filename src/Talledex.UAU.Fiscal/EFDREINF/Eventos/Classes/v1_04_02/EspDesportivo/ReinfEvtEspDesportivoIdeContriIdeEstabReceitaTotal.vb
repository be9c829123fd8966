' Holds one set of receita-total values for XML serialization. Each value is paired with a Boolean
' flag that XmlSerializer reads to decide whether that element is written, and sets to True when
' the element is present on read. A new instance has all nine flags False, so it serializes with
' no child elements until the caller sets each wanted value and its flag. Values and flags are
' separate fields and setting one never changes the other, so callers must keep them in step. The
' vlr values are Strings, so their text passes through with no number formatting or culture
' conversion.
Namespace EFDREINF.Eventos.Classes.v1_04_02.EspDesportivo
    ''' <summary>
    ''' Serializable lets runtime serialization copy the private fields, flags included.
    ''' DesignerCategory "code" makes Visual Studio open the file in the code editor rather than a
    ''' designer.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstabReceitaTotal

        ''' <summary>
        ''' Stays Nothing until set. While vlrReceitaTotalFieldSpecified is False the element is
        ''' omitted whatever this holds.
        ''' </summary>
        Private vlrReceitaTotalField As String

        Private vlrReceitaTotalFieldSpecified As Boolean

        Private vlrCPField As String

        Private vlrCPFieldSpecified As Boolean

        Private vlrCPSuspField As String

        Private vlrCPSuspFieldSpecified As Boolean

        ''' <summary>
        ''' Byte cannot hold values above 255, so a larger number in the XML makes deserialization
        ''' fail before any flag is consulted.
        ''' </summary>
        Private tpProcessoField As Byte

        Private tpProcessoFieldSpecified As Boolean

        Private nrProcessoField As String

        Private nrProcessoFieldSpecified As Boolean

        ''' <summary>
        ''' ULong admits only non-negative whole numbers, so a leading minus sign in the XML text
        ''' makes deserialization fail.
        ''' </summary>
        Private codSuspField As ULong

        Private codSuspFieldSpecified As Boolean

        Private vlrReceitaClubesField As String

        Private vlrReceitaClubesFieldSpecified As Boolean

        Private vlrRetParcField As String

        Private vlrRetParcFieldSpecified As Boolean

        Private codAnaContField As String

        Private codAnaContFieldSpecified As Boolean

        ''' <summary>
        ''' Starts every flag False, so an untouched instance writes an empty element. The value
        ''' fields keep their defaults: Nothing for Strings and 0 for the numeric fields.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.vlrReceitaTotalFieldSpecified = false
            Me.vlrCPFieldSpecified = false
            Me.vlrCPSuspFieldSpecified = false
            Me.tpProcessoFieldSpecified = false
            Me.nrProcessoFieldSpecified = false
            Me.codSuspFieldSpecified = false
            Me.vlrReceitaClubesFieldSpecified = false
            Me.vlrRetParcFieldSpecified = false
            Me.codAnaContFieldSpecified = false
        End Sub

        ''' <summary>
        ''' XmlSerializer reads and writes this as the vlrReceitaTotal element, but writes it only
        ''' when vlrReceitaTotalSpecified is True.
        ''' </summary>
        Public Property vlrReceitaTotal() As String
            Get
                Return Me.vlrReceitaTotalField
            End Get
            Set
                Me.vlrReceitaTotalField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer finds it through the
        ''' member-name-plus-Specified pattern and uses it to gate vlrReceitaTotal.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrReceitaTotalSpecified() As Boolean
            Get
                Return Me.vlrReceitaTotalFieldSpecified
            End Get
            Set
                Me.vlrReceitaTotalFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Worked case: vlrCP = "100" with vlrCPSpecified still False writes nothing for vlrCP.
        ''' After vlrCPSpecified = True, the output contains &lt;vlrCP&gt;100&lt;/vlrCP&gt;.
        ''' </summary>
        Public Property vlrCP() As String
            Get
                Return Me.vlrCPField
            End Get
            Set
                Me.vlrCPField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrCPSpecified() As Boolean
            Get
                Return Me.vlrCPFieldSpecified
            End Get
            Set
                Me.vlrCPFieldSpecified = value
            End Set
        End Property

        Public Property vlrCPSusp() As String
            Get
                Return Me.vlrCPSuspField
            End Get
            Set
                Me.vlrCPSuspField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrCPSuspSpecified() As Boolean
            Get
                Return Me.vlrCPSuspFieldSpecified
            End Get
            Set
                Me.vlrCPSuspFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' When the element is absent on read, tpProcesso stays 0 and tpProcessoSpecified stays
        ''' False. The flag, not the zero, tells whether a value was supplied.
        ''' </summary>
        Public Property tpProcesso() As Byte
            Get
                Return Me.tpProcessoField
            End Get
            Set
                Me.tpProcessoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpProcessoSpecified() As Boolean
            Get
                Return Me.tpProcessoFieldSpecified
            End Get
            Set
                Me.tpProcessoFieldSpecified = value
            End Set
        End Property

        Public Property nrProcesso() As String
            Get
                Return Me.nrProcessoField
            End Get
            Set
                Me.nrProcessoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrProcessoSpecified() As Boolean
            Get
                Return Me.nrProcessoFieldSpecified
            End Get
            Set
                Me.nrProcessoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same gating as the other members: a codSusp of 0 is still written when codSuspSpecified
        ''' is True, and is skipped when it is False.
        ''' </summary>
        Public Property codSusp() As ULong
            Get
                Return Me.codSuspField
            End Get
            Set
                Me.codSuspField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codSuspSpecified() As Boolean
            Get
                Return Me.codSuspFieldSpecified
            End Get
            Set
                Me.codSuspFieldSpecified = value
            End Set
        End Property

        Public Property vlrReceitaClubes() As String
            Get
                Return Me.vlrReceitaClubesField
            End Get
            Set
                Me.vlrReceitaClubesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrReceitaClubesSpecified() As Boolean
            Get
                Return Me.vlrReceitaClubesFieldSpecified
            End Get
            Set
                Me.vlrReceitaClubesFieldSpecified = value
            End Set
        End Property

        Public Property vlrRetParc() As String
            Get
                Return Me.vlrRetParcField
            End Get
            Set
                Me.vlrRetParcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrRetParcSpecified() As Boolean
            Get
                Return Me.vlrRetParcFieldSpecified
            End Get
            Set
                Me.vlrRetParcFieldSpecified = value
            End Set
        End Property

        Public Property codAnaCont() As String
            Get
                Return Me.codAnaContField
            End Get
            Set
                Me.codAnaContField = value
            End Set
        End Property

        ''' <summary>
        ''' Like every flag in this class, leaving this False drops codAnaCont from the output even
        ''' when codAnaCont holds text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codAnaContSpecified() As Boolean
            Get
                Return Me.codAnaContFieldSpecified
            End Get
            Set
                Me.codAnaContFieldSpecified = value
            End Set
        End Property
    End Class
End Namespace
