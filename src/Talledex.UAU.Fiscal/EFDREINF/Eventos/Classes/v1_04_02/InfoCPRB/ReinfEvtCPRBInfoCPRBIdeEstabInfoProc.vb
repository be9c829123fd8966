' Carries a suspension-process record: a suspended amount, a process type, a process number and a
' suspension code. Each has a "Specified" flag that XmlSerializer checks before writing the value
' and sets when it reads one. Values are stored and returned unchanged, and no rule here ties one
' field to another.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoCPRB

<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtCPRBInfoCPRBIdeEstabInfoProc

    Private _vlrCPRBSusp As String
    Private _vlrCPRBSuspSpecified As Boolean

    ''' <summary>
    ''' Byte, so tpProc holds 0 to 255; leaving tpProcSpecified False omits it, while a True flag
    ''' writes even the default 0.
    ''' </summary>
    Private _tpProc As Byte
    Private _tpProcSpecified As Boolean

    Private _nrProc As String
    Private _nrProcSpecified As Boolean

    ''' <summary>
    ''' codSusp is a ULong here, so it is written as a decimal number: a code entered with leading
    ''' zeros, such as 0012, comes out as 12.
    ''' </summary>
    Private _codSusp As ULong
    Private _codSuspSpecified As Boolean

    ''' <summary>
    ''' All four flags start False, so a new instance produces an empty element until values and
    ''' flags are set together.
    ''' </summary>
    Public Sub New()
        vlrCPRBSuspSpecified = False
        tpProcSpecified = False
        nrProcSpecified = False
        codSuspSpecified = False
    End Sub

    Public Property vlrCPRBSusp As String
        Get
            Return _vlrCPRBSusp
        End Get
        Set(value As String)
            _vlrCPRBSusp = value
        End Set
    End Property

    <XmlIgnore>
    Public Property vlrCPRBSuspSpecified As Boolean
        Get
            Return _vlrCPRBSuspSpecified
        End Get
        Set(value As Boolean)
            _vlrCPRBSuspSpecified = value
        End Set
    End Property

    Public Property tpProc As Byte
        Get
            Return _tpProc
        End Get
        Set(value As Byte)
            _tpProc = value
        End Set
    End Property

    <XmlIgnore>
    Public Property tpProcSpecified As Boolean
        Get
            Return _tpProcSpecified
        End Get
        Set(value As Boolean)
            _tpProcSpecified = value
        End Set
    End Property

    Public Property nrProc As String
        Get
            Return _nrProc
        End Get
        Set(value As String)
            _nrProc = value
        End Set
    End Property

    <XmlIgnore>
    Public Property nrProcSpecified As Boolean
        Get
            Return _nrProcSpecified
        End Get
        Set(value As Boolean)
            _nrProcSpecified = value
        End Set
    End Property

    Public Property codSusp As ULong
        Get
            Return _codSusp
        End Get
        Set(value As ULong)
            _codSusp = value
        End Set
    End Property

    <XmlIgnore>
    Public Property codSuspSpecified As Boolean
        Get
            Return _codSuspSpecified
        End Get
        Set(value As Boolean)
            _codSuspSpecified = value
        End Set
    End Property

End Class


End Namespace
