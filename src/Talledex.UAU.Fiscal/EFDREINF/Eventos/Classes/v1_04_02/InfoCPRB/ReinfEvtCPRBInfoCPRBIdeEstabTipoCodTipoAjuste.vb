' Describes one adjustment applied to a per-activity tipoCod entry: its type, code, amount,
' description and date. Each value is paired with a "Specified" flag that XmlSerializer checks
' before writing and sets on reading, so a value assigned without its flag is not written.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoCPRB

<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtCPRBInfoCPRBIdeEstabTipoCodTipoAjuste

    ''' <summary>
    ''' Byte, so tpAjuste holds 0 to 255; with its flag True, the default 0 is written like any
    ''' other value.
    ''' </summary>
    Private _tpAjuste As Byte
    Private _tpAjusteSpecified As Boolean

    Private _codAjuste As String
    Private _codAjusteSpecified As Boolean

    Private _vlrAjuste As String
    Private _vlrAjusteSpecified As Boolean

    Private _descAjuste As String
    Private _descAjusteSpecified As Boolean

    Private _dtAjuste As String
    Private _dtAjusteSpecified As Boolean

    ''' <summary>
    ''' Sets all five flags to False, so a new adjustment serializes as an empty tipoAjuste element
    ''' until values and flags are set.
    ''' </summary>
    Public Sub New()
        tpAjusteSpecified = False
        codAjusteSpecified = False
        vlrAjusteSpecified = False
        descAjusteSpecified = False
        dtAjusteSpecified = False
    End Sub

    Public Property tpAjuste As Byte
        Get
            Return _tpAjuste
        End Get
        Set(value As Byte)
            _tpAjuste = value
        End Set
    End Property

    <XmlIgnore>
    Public Property tpAjusteSpecified As Boolean
        Get
            Return _tpAjusteSpecified
        End Get
        Set(value As Boolean)
            _tpAjusteSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' DataType integer marks the element content as an XML Schema integer while the value stays a
    ''' String, so its digits are carried as text with no Byte or Long range limit.
    ''' </summary>
    <XmlElement(DataType:="integer")>
    Public Property codAjuste As String
        Get
            Return _codAjuste
        End Get
        Set(value As String)
            _codAjuste = value
        End Set
    End Property

    <XmlIgnore>
    Public Property codAjusteSpecified As Boolean
        Get
            Return _codAjusteSpecified
        End Get
        Set(value As Boolean)
            _codAjusteSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The amount is free text, written exactly as assigned; sign and decimal format are left to
    ''' the caller.
    ''' </summary>
    Public Property vlrAjuste As String
        Get
            Return _vlrAjuste
        End Get
        Set(value As String)
            _vlrAjuste = value
        End Set
    End Property

    <XmlIgnore>
    Public Property vlrAjusteSpecified As Boolean
        Get
            Return _vlrAjusteSpecified
        End Get
        Set(value As Boolean)
            _vlrAjusteSpecified = value
        End Set
    End Property

    Public Property descAjuste As String
        Get
            Return _descAjuste
        End Get
        Set(value As String)
            _descAjuste = value
        End Set
    End Property

    <XmlIgnore>
    Public Property descAjusteSpecified As Boolean
        Get
            Return _descAjusteSpecified
        End Get
        Set(value As Boolean)
            _descAjusteSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' dtAjuste is a String, unlike the Date-typed perApur, so no date formatting is applied and
    ''' the text appears as given.
    ''' </summary>
    Public Property dtAjuste As String
        Get
            Return _dtAjuste
        End Get
        Set(value As String)
            _dtAjuste = value
        End Set
    End Property

    <XmlIgnore>
    Public Property dtAjusteSpecified As Boolean
        Get
            Return _dtAjusteSpecified
        End Get
        Set(value As Boolean)
            _dtAjusteSpecified = value
        End Set
    End Property

End Class


End Namespace
