' Holds a tpIsencao string and a valor decimal that XmlSerializer reads and writes as child
' elements of an anonymous XML type.
Imports System.Xml.Serialization


Namespace EFDREINF.Eventos.Classes.v1_04_02.PagamentosDiversos
<System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento

    ''' <summary>
    ''' Starts as Nothing, and XmlSerializer leaves out the element while it stays so.
    ''' </summary>
    Private tpIsencaoField As String

    ''' <summary>
    ''' As a Decimal it defaults to 0, so valor is always written.
    ''' </summary>
    Private valorField As Decimal

    Public Property tpIsencao() As String
        Get
            Return Me.tpIsencaoField
        End Get
        Set(ByVal value As String)
            Me.tpIsencaoField = value
        End Set
    End Property

    Public Property valor() As Decimal
        Get
            Return Me.valorField
        End Get
        Set(ByVal value As Decimal)
            Me.valorField = value
        End Set
    End Property
End Class

End Namespace
