' Models the cancNFe root element in the portalfiscal nfe namespace so XmlSerializer can write and
' read it, with infCanc as its child element and versao as an attribute. Each serialized member
' has a paired Specified property that XmlSerializer reads to decide whether to write the member,
' and sets to True when the member is found on reading. The constructor starts both flags at
' False, so a caller must raise them before serializing. EmpresaEscr_nf, Empresa_nf and Num_nf are
' kept out of the XML and travel only with the object inside the program.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace NFe.Classes

    '''<remarks/>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5420"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/nfe"),  _
     Global.System.Xml.Serialization.XmlRootAttribute("cancNFe", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=false),  _
     Global.System.Runtime.InteropServices.ComVisibleAttribute(False)>  _
    Public Class TCancNFe

        ''' <summary>
        ''' Created by the constructor, so infCanc is not Nothing on a new object, but it stays out
        ''' of the XML until infCancSpecified is True.
        ''' </summary>
        Private _infCanc As TCancNFeInfCanc

        ''' <summary>
        ''' XmlSerializer finds this flag by the name pattern memberSpecified. When it is False the
        ''' infCanc element is skipped even though the object exists.
        ''' </summary>
        Private _infCancSpecified As Boolean

        Private _versao As TVerNFe

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' XmlIgnore on the matching property keeps this value out of both serialization and
        ''' deserialization, so an object read from XML has it as Nothing until code sets it. The
        ''' same holds for _Empresa_nf and _Num_nf.
        ''' </summary>
        Private _EmpresaEscr_nf As String

        Private _Empresa_nf As String

        Private _Num_nf As String

        Public Sub New()
            ' Filling infCanc up front lets callers set its members in place without a Nothing
            ' check.
            Me.infCanc = New TCancNFeInfCanc
            ' With both flags False, a freshly built object serializes as a bare cancNFe root with
            ' no versao attribute.
            Me.infCancSpecified = False
            Me.versaoSpecified = False
        End Sub

        '''<remarks/>
        Public Property infCanc() As TCancNFeInfCanc
            Get
                Return Me._infCanc
            End Get
            Set(ByVal value As TCancNFeInfCanc)
                Me._infCanc = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property infCancSpecified() As Boolean
            Get
                Return Me._infCancSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infCancSpecified = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property versao() As TVerNFe
            Get
                Return Me._versao
            End Get
            Set(ByVal value As TVerNFe)
                Me._versao = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._versaoSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property EmpresaEscr_nf As String
            Get
                Return _EmpresaEscr_nf
            End Get
            Set(value As String)
                _EmpresaEscr_nf = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property Empresa_nf As String
            Get
                Return _Empresa_nf
            End Get
            Set(value As String)
                _Empresa_nf = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property Num_nf As String
            Get
                Return _Num_nf
            End Get
            Set(value As String)
                _Num_nf = value
            End Set
        End Property

    End Class

End Namespace
