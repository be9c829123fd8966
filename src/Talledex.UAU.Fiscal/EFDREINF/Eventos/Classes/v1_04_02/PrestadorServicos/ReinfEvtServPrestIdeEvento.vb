' Holds six identification values for XmlSerializer, each as a plain property paired with a
' Boolean Specified flag that decides whether the serializer writes that element at all. Every
' flag starts False, so a new instance serializes to an element with no children. The caller must
' assign each value and also set its flag to True. When reading XML, the serializer sets a flag to
' True for each matching element it finds. Element names come from the property names, because no
' property here carries an XmlElement name, so renaming a property changes the XML it produces and
' accepts.
Namespace EFDREINF.Eventos.Classes.v1_04_02.PrestadorServicos

    ''' <summary>
    ''' Serializable lets runtime serialization copy the fields, flags included; it has no effect on
    ''' the XML output.
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
    <System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtServPrestIdeEvento
        ''' <summary>
        ''' indRetif is a value type and is 0 until set, so the value alone cannot mean "absent";
        ''' only indRetifSpecified keeps a 0 out of the XML.
        ''' </summary>
        Private _indRetif As UInteger

        Private _indRetifSpecified As Boolean

        Private _nrRecibo As String

        Private _nrReciboSpecified As Boolean

        ''' <summary>
        ''' perApur starts as Date.MinValue, and nothing in this class sets a DataType for it, so
        ''' when its flag is True the serializer writes it in its default dateTime form, with the
        ''' time part included.
        ''' </summary>
        Private _perApur As Date

        Private _perApurSpecified As Boolean

        Private _tpAmb As UInteger

        Private _tpAmbSpecified As Boolean

        Private _procEmi As UInteger

        Private _procEmiSpecified As Boolean

        Private _verProc As String

        Private _verProcSpecified As Boolean

        Public Sub New()
            MyBase.New()
            ' Boolean fields already start False; these assignments only spell out the "nothing is
            ' written" starting state, so removing them changes no behaviour.
            Me.indRetifSpecified = False
            Me.nrReciboSpecified = False
            Me.perApurSpecified = False
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        Public Property indRetif() As UInteger
            Get
                Return Me._indRetif
            End Get
            Set(ByVal value As UInteger)
                Me._indRetif = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, while the serializer still finds it by
        ''' the name indRetif plus Specified and uses it to decide whether indRetif is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indRetifSpecified() As Boolean
            Get
                Return Me._indRetifSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indRetifSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The Specified pattern also governs this String: with nrRecibo = "123" and
        ''' nrReciboSpecified left False, no nrRecibo element is written at all.
        ''' </summary>
        Public Property nrRecibo() As String
            Get
                Return Me._nrRecibo
            End Get
            Set(ByVal value As String)
                Me._nrRecibo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrReciboSpecified() As Boolean
            Get
                Return Me._nrReciboSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrReciboSpecified = value
            End Set
        End Property

        Public Property perApur() As Date
            Get
                Return Me._perApur
            End Get
            Set(ByVal value As Date)
                Me._perApur = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property perApurSpecified() As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._perApurSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' tpAmb and procEmi work the same way as indRetif: both are UInteger, both default to 0,
        ''' and each needs its own flag set to True to appear in the output.
        ''' </summary>
        Public Property tpAmb() As UInteger
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As UInteger)
                Me._tpAmb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        Public Property procEmi() As UInteger
            Get
                Return Me._procEmi
            End Get
            Set(ByVal value As UInteger)
                Me._procEmi = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' verProc is written as the exact text assigned; if its flag is True but the value is
        ''' Nothing, the serializer skips the element.
        ''' </summary>
        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set(ByVal value As String)
                Me._verProc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property verProcSpecified() As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._verProcSpecified = value
            End Set
        End Property
    End Class
End Namespace
