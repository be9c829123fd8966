' Carries the single date on which an illness report was issued, nested in the beneficiary's
' illness block.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.PagamentosDiversos
<Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")>
Public Class ReinfEvtPgtosDivsIdeBenefInfoMolestia

    Private _dtLaudo As Date
    Private _dtLaudoSpecified As Boolean

    Public Sub New()
        MyBase.New()
        Me.dtLaudoSpecified = False
    End Sub

    ''' <summary>
    ''' Written as xs:date (year-month-day), so any time of day held in the Date is dropped. Date
    ''' defaults to 0001-01-01, so dtLaudoSpecified must be True for the element to appear.
    ''' </summary>
    <XmlElementAttribute(DataType:="date")>
    Public Property dtLaudo() As Date
        Get
            Return Me._dtLaudo
        End Get
        Set
            Me._dtLaudo = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property dtLaudoSpecified() As Boolean
        Get
            Return Me._dtLaudoSpecified
        End Get
        Set
            Me._dtLaudoSpecified = value
        End Set
    End Property

End Class
End Namespace
