' Models the ConsCad root element for XmlSerializer, with an infCons child and a versao token
' attribute. Defaults come from field initializers rather than a constructor: infCons starts as an
' empty TConsCadInfCons, and both Specified flags start False. Neither member is written until the
' caller sets its flag to True, and on reading XmlSerializer raises each flag when the member is
' present.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace NFe.Classes

    '''<remarks/>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5420"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/nfe"),  _
     Global.System.Xml.Serialization.XmlRootAttribute("ConsCad", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=false),  _
     Global.System.Runtime.InteropServices.ComVisibleAttribute(False)>  _
    Public Class TConsCad

        ''' <summary>
        ''' Never Nothing on a new object, so its members can be filled in place. The infCons setter
        ''' accepts any value, including Nothing.
        ''' </summary>
        Private infConsField As TConsCadInfCons = New TConsCadInfCons

        ''' <summary>
        ''' Although infCons already holds an object, this False value makes XmlSerializer omit the
        ''' element.
        ''' </summary>
        Private infConsFieldSpecified As Boolean = False

        ''' <summary>
        ''' A plain String, so any text is stored. The token data type on the property only maps it
        ''' to xs:token in the XML.
        ''' </summary>
        Private versaoField As String

        ''' <summary>
        ''' While False the versao attribute is dropped, even if versaoField holds text.
        ''' </summary>
        Private versaoFieldSpecified As Boolean = False

        '''<remarks/>
        Public Property infCons() As TConsCadInfCons
            Get
                Return Me.infConsField
            End Get
            Set
                Me.infConsField = Value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property infConsSpecified() As Boolean
            Get
                Return Me.infConsFieldSpecified
            End Get
            Set
                Me.infConsFieldSpecified = Value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = Value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property versaoSpecified() As Boolean
            Get
                Return Me.versaoFieldSpecified
            End Get
            Set
                Me.versaoFieldSpecified = Value
            End Set
        End Property
    End Class

End Namespace
