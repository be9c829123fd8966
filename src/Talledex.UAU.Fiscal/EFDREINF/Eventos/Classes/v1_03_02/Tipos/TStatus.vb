' Represents a return status for XmlSerializer: a code, a description and a list of
' TRegistroOcorrencias entries. Each of the three members has a Boolean flag that decides whether
' it is written, and XmlSerializer sets that flag when it reads the member. The constructor clears
' all flags and creates an empty list, so entries can be added at once but appear in the output
' only after regOcorrsSpecified is set True.
Namespace EFDREINF.Eventos.Classes.v1_03_02.Tipos
    ''' <observacoes>Este tipo está incluído como um composto do arquivo EFD-Reinf, versão </observacoes>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
     Partial Public Class TStatus
        Private _cdRetorno As String

        Private _cdRetornoSpecified As Boolean

        Private _descRetorno As String

        Private _descRetornoSpecified As Boolean

        Private _regOcorrs As List(Of TRegistroOcorrencias)

        Private _regOcorrsSpecified As Boolean

        Public Sub New()
            Me.cdRetornoSpecified = False
            Me.descRetornoSpecified = False
            Me.regOcorrsSpecified = False
            ' Creating the list here lets callers use regOcorrs.Add without a Nothing check;
            ' assigning Nothing through the setter removes that guarantee.
            Me.regOcorrs = New List(Of TRegistroOcorrencias)
        End Sub

        ''' <summary>
        ''' Kept as text, so no numeric check is made on the code.
        ''' </summary>
        Public Property cdRetorno() As String
            Get
                Return Me._cdRetorno
            End Get
            Set(ByVal value As String)
                Me._cdRetorno = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cdRetornoSpecified() As Boolean
            Get
                Return Me._cdRetornoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cdRetornoSpecified = value
            End Set
        End Property

        Public Property descRetorno() As String
            Get
                Return Me._descRetorno
            End Get
            Set(ByVal value As String)
                Me._descRetorno = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property descRetornoSpecified() As Boolean
            Get
                Return Me._descRetornoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._descRetornoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' With XmlElementAttribute on a list, each entry is written as its own regOcorrs element
        ''' directly under the status element, with no wrapping container; for example, two entries
        ''' give two sibling regOcorrs elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("regOcorrs")> _
        Public Property regOcorrs() As List(Of TRegistroOcorrencias)
            Get
                Return Me._regOcorrs
            End Get
            Set(ByVal value As List(Of TRegistroOcorrencias))
                Me._regOcorrs = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property regOcorrsSpecified() As Boolean
            Get
                Return Me._regOcorrsSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._regOcorrsSpecified = value
            End Set
        End Property
    End Class
End Namespace
