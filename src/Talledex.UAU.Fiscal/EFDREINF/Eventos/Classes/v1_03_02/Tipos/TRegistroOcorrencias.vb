' Describes one occurrence entry as data bound to XmlSerializer: four text values, each with a
' Boolean flag that decides whether the serializer writes it and that the serializer sets True
' when it reads the element. tpOcorr is the odd one, with two flag properties over one backing
' field, so either property controls that element. TStatus holds instances of this type in its
' regOcorrs list.
Namespace EFDREINF.Eventos.Classes.v1_03_02.Tipos
    ''' <observacoes>Este tipo está incluído como um composto do arquivo EFD-Reinf, versão </observacoes>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
     Partial Public Class TRegistroOcorrencias
        Private _tpOcorr As String

        ''' <summary>
        ''' Backs both tipoSpecified and tpOcorrSpecified, so the two properties can never disagree.
        ''' </summary>
        Private _tipoSpecified As Boolean

        Private _localErroAviso As String

        Private _localErroAvisoSpecified As Boolean

        Private _codResp As String

        Private _codRespSpecified As Boolean

        Private _dscResp As String

        Private _dscRespSpecified As Boolean

        ''' <summary>
        ''' Every flag starts False, so tpOcorr, localErroAviso, codResp and dscResp stay out of the
        ''' XML until their flag is set True alongside the value.
        ''' </summary>
        Public Sub New()
            Me.tipoSpecified = False
            Me.localErroAvisoSpecified = False
            Me.codRespSpecified = False
            Me.dscRespSpecified = False
        End Sub

        ''' <summary>
        ''' Held as text but written with the schema type integer, so the string may contain only an
        ''' integer literal. tpOcorrSpecified, which shares tipoSpecified's field, gates this element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
        Public Property tpOcorr() As String
            Get
                Return Me._tpOcorr
            End Get
            Set(ByVal value As String)
                Me._tpOcorr = value
            End Set
        End Property

        ''' <summary>
        ''' No member named tipo exists, so this flag matters only through the field it shares with
        ''' tpOcorrSpecified: setting tipoSpecified True also makes tpOcorr appear in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoSpecified() As Boolean
            Get
                Return Me._tipoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tipoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' When XmlSerializer reads a tpOcorr element it sets this True, so tipoSpecified then also
        ''' reads True; setting either one False afterwards removes tpOcorr from the next output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpOcorrSpecified() As Boolean
            Get
                Return Me._tipoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tipoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Free text written exactly as given while localErroAvisoSpecified is True; no length or
        ''' content check is made here.
        ''' </summary>
        Public Property localErroAviso() As String
            Get
                Return Me._localErroAviso
            End Get
            Set(ByVal value As String)
                Me._localErroAviso = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property localErroAvisoSpecified() As Boolean
            Get
                Return Me._localErroAvisoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._localErroAvisoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' codResp and dscResp have separate flags, so a code can be written without its
        ''' description, or the reverse.
        ''' </summary>
        Public Property codResp() As String
            Get
                Return Me._codResp
            End Get
            Set(ByVal value As String)
                Me._codResp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codRespSpecified() As Boolean
            Get
                Return Me._codRespSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._codRespSpecified = value
            End Set
        End Property

        Public Property dscResp() As String
            Get
                Return Me._dscResp
            End Get
            Set(ByVal value As String)
                Me._dscResp = value
            End Set
        End Property

        ''' <summary>
        ''' Reading a dscResp element sets this True, so an object that is deserialized and then
        ''' serialized again keeps the description.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dscRespSpecified() As Boolean
            Get
                Return Me._dscRespSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._dscRespSpecified = value
            End Set
        End Property
    End Class


End Namespace
