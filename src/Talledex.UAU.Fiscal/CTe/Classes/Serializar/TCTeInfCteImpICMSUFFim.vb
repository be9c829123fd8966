' A plain data class that XmlSerializer maps to an XML type in the namespace set by XmlType, with
' seven String properties that each become a child element of the same name. Every value is held
' as text, so numeric formatting such as the decimal separator and the number of places is set by
' whoever fills the properties, and the serializer writes it unchanged.
#Region "Namespaces"
Imports System.Xml.Serialization
#End Region

Namespace CTe.Classes.Serializar

''' <summary>
''' ComVisible(False) hides this type from COM, unlike the AutoDual classes, and XmlType sets the
''' namespace its elements are written in.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte"), _
 System.Runtime.InteropServices.ComVisible(False)> _
Public Class TCTeInfCteImpICMSUFFim
    ''' <summary>
    ''' None of the seven properties has a Specified flag or an IsNullable setting, so XmlSerializer
    ''' writes an element for each one that is not Nothing and leaves out the rest.
    ''' </summary>
    Private vBCUFFimField As String

    Private pFCPUFFimField As String

    Private pICMSUFFimField As String

    Private pICMSInterField As String

    Private vFCPUFFimField As String

    Private vICMSUFFimField As String

    Private vICMSUFIniField As String

    Public Property vBCUFFim() As String
        Get
            Return Me.vBCUFFimField
        End Get
        Set(ByVal value As String)
            Me.vBCUFFimField = value
        End Set
    End Property

    Public Property pFCPUFFim() As String
        Get
            Return Me.pFCPUFFimField
        End Get
        Set(ByVal value As String)
            Me.pFCPUFFimField = value
        End Set
    End Property

    Public Property pICMSUFFim() As String
        Get
            Return Me.pICMSUFFimField
        End Get
        Set(ByVal value As String)
            Me.pICMSUFFimField = value
        End Set
    End Property


    Public Property pICMSInter() As String
        Get
            Return Me.pICMSInterField
        End Get
        Set(ByVal value As String)
            Me.pICMSInterField = value
        End Set
    End Property

    Public Property vFCPUFFim() As String
        Get
            Return Me.vFCPUFFimField
        End Get
        Set(ByVal value As String)
            Me.vFCPUFFimField = value
        End Set
    End Property

    Public Property vICMSUFFim() As String
        Get
            Return Me.vICMSUFFimField
        End Get
        Set(ByVal value As String)
            Me.vICMSUFFimField = value
        End Set
    End Property

    Public Property vICMSUFIni() As String
        Get
            Return Me.vICMSUFIniField
        End Get
        Set(ByVal value As String)
            Me.vICMSUFIniField = value
        End Set
    End Property
End Class
End Namespace
