' Maps status and occurrence XML to objects for System.Xml.Serialization, so an XmlSerializer
' built for TStatus or TRegistroOcorrencias reads and writes them with no parsing code here.
' TStatus carries a status code, a text and a wrapped list of TRegistroOcorrenciasOcorrencias
' items. TRegistroOcorrencias holds the same item type as bare repeated elements. The two layouts
' differ only in their serialization attributes. Each Order value fixes where a member's element
' is written. Both lists are created in the constructors, so callers can add items at once.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v1_4_0.RetornoLoteEventos

    ''' <summary>
    ''' Can serve as a document root: with IsNullable set to True, serializing Nothing as the root
    ''' writes an element marked xsi:nil instead of writing nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_04_00"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_04_00", IsNullable:=True)>
    Public Class TRegistroOcorrencias

        Private ocorrenciasField As List(Of TRegistroOcorrenciasOcorrencias)

        ''' <summary>
        ''' XmlElementAttribute on a list means no wrapper element. Three items become three sibling
        ''' ocorrencias elements directly inside this type's element, and an empty list writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ocorrencias", Order:=0)>
        Public Property ocorrencias() As List(Of TRegistroOcorrenciasOcorrencias)
            Get
                Return Me.ocorrenciasField
            End Get
            Set(value As List(Of TRegistroOcorrenciasOcorrencias))
                Me.ocorrenciasField = value
            End Set
        End Property

        ''' <summary>
        ''' The list exists from construction, and XmlSerializer adds read items into the list it
        ''' gets from the property. The property is therefore only Nothing if a caller sets it so.
        ''' </summary>
        Public Sub New()
            Me.ocorrenciasField = New List(Of TRegistroOcorrenciasOcorrencias)()
        End Sub
    End Class

    ''' <summary>
    ''' AnonymousType gives the item no named schema type of its own. Its element name comes from
    ''' the owning property or array item setting, never from the class name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_04_00")>
    Public Class TRegistroOcorrenciasOcorrencias

        Private tipoField As String

        Private localizacaoErroAvisoField As String

        Private codigoField As String

        Private descricaoField As String

        ''' <summary>
        ''' Declared with schema type integer but held as a String, so the text is kept as it
        ''' arrives and no .NET numeric type or range is applied to it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=0)>
        Public Property tipo() As String
            Get
                Return Me.tipoField
            End Get
            Set(value As String)
                Me.tipoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property localizacaoErroAviso() As String
            Get
                Return Me.localizacaoErroAvisoField
            End Get
            Set(value As String)
                Me.localizacaoErroAvisoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set(value As String)
                Me.codigoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property descricao() As String
            Get
                Return Me.descricaoField
            End Get
            Set(value As String)
                Me.descricaoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A separate class from the TStatus in Eventos.Classes.Tipos, which the totalizer models below
    ''' use for ideStatus. Element names follow the property names, so renaming cdStatus or
    ''' descRetorno changes the XML names read and written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_04_00"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_04_00", IsNullable:=True)>
    Public Class TStatus

        Private cdStatusField As String

        Private descRetornoField As String

        Private dadosRegistroOcorrenciaLoteField As List(Of TRegistroOcorrenciasOcorrencias)

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property cdStatus() As String
            Get
                Return Me.cdStatusField
            End Get
            Set(value As String)
                Me.cdStatusField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property descRetorno() As String
            Get
                Return Me.descRetornoField
            End Get
            Set(value As String)
                Me.descRetornoField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlArray with XmlArrayItem wraps the list: all items sit inside one
        ''' dadosRegistroOcorrenciaLote element, each named ocorrencias. An empty list still writes
        ''' an empty wrapper element, while Nothing writes no wrapper at all.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=2),
         System.Xml.Serialization.XmlArrayItemAttribute("ocorrencias", IsNullable:=False)>
        Public Property dadosRegistroOcorrenciaLote() As List(Of TRegistroOcorrenciasOcorrencias)
            Get
                Return Me.dadosRegistroOcorrenciaLoteField
            End Get
            Set(value As List(Of TRegistroOcorrenciasOcorrencias))
                Me.dadosRegistroOcorrenciaLoteField = value
            End Set
        End Property

        Public Sub New()
            Me.dadosRegistroOcorrenciaLoteField = New List(Of TRegistroOcorrenciasOcorrencias)()
        End Sub
    End Class

End Namespace
