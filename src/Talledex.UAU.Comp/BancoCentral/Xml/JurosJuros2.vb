' Maps a document whose root element SERIES holds any number of SERIE elements. Each SERIE carries
' an ID attribute and a run of ITEM elements with DATA, VALOR and BLOQUEADO text. XmlSerializer
' fills SERIES.SERIE with one SERIESSERIE per element, and each SERIESSERIE.ITEM with one
' SERIESSERIEITEM per ITEM, in document order. Every leaf value stays a string, so dates and
' numbers are left for callers to interpret. Unlike respostaSERIE, the date here is a single text
' element rather than day, month and year parts.
Namespace BancoCentral.Xml

    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=False)>
    Public Class SERIES

        Private sERIEField As List(Of SERIESSERIE)

        Public Sub New()
            MyBase.New()
            ' Built in the constructor so a SERIES with no SERIE children yields an empty list
            ' rather than Nothing, and callers can loop over it without a null check.
            Me.sERIEField = New List(Of SERIESSERIE)
        End Sub

        ''' <summary>
        ''' Naming the element on a List makes each SERIE a direct child of SERIES, with no wrapping
        ''' element around the collection.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("SERIE", Order:=0)>
        Public Property SERIE() As List(Of SERIESSERIE)
            Get
                Return Me.sERIEField
            End Get
            Set
                Me.sERIEField = value
            End Set
        End Property
    End Class

    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Class SERIESSERIE

        Private iTEMField As List(Of SERIESSERIEITEM)

        Private idField As Short

        ''' <summary>
        ''' Tracks whether ID was present. XmlSerializer pairs IDSpecified with ID by name, sets it
        ''' True when the attribute is read, and leaves the attribute out on writing while it is
        ''' False, so an ID set without this flag is not written.
        ''' </summary>
        Private idFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            ' As with SERIE, a SERIE element that has no ITEM children gives an empty list, not
            ' Nothing.
            Me.iTEMField = New List(Of SERIESSERIEITEM)
        End Sub

        <System.Xml.Serialization.XmlElementAttribute("ITEM", Order:=0)>
        Public Property ITEM() As List(Of SERIESSERIEITEM)
            Get
                Return Me.iTEMField
            End Get
            Set
                Me.iTEMField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ID() As Short
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IDSpecified() As Boolean
            Get
                Return Me.idFieldSpecified
            End Get
            Set
                Me.idFieldSpecified = value
            End Set
        End Property
    End Class

    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Class SERIESSERIEITEM

        Private dATAField As String

        Private vALORField As String

        ''' <summary>
        ''' BLOQUEADO is kept as text with no mapping to Boolean, so any value in the element is
        ''' accepted as it stands.
        ''' </summary>
        Private bLOQUEADOField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property DATA() As String
            Get
                Return Me.dATAField
            End Get
            Set
                Me.dATAField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property VALOR() As String
            Get
                Return Me.vALORField
            End Get
            Set
                Me.vALORField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property BLOQUEADO() As String
            Get
                Return Me.bLOQUEADOField
            End Get
            Set
                Me.bLOQUEADOField = value
            End Set
        End Property
    End Class
End Namespace
