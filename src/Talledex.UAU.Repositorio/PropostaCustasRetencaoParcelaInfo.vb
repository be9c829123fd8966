' Holds seven values (including a date, an amount and two Byte fields) behind overridable
' properties, and exposes a column-names object built lazily. NumParc_pcrp is held as a String, so
' comparing or ordering it works on text, not on numbers. The date is a plain DateTime and can
' never be empty.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PropostaCustasRetencaoParcelaInfo
    Inherits Info

    Private _NumPropPcr_pcrp As Integer

    ''' <summary>
    ''' A String, so comparisons are text-based: "10" sorts before "9", and "01" and "1" count as
    ''' different values.
    ''' </summary>
    Private _NumParc_pcrp As String

    Private _CapRepasse_pcrp As String

    ''' <summary>
    ''' A plain DateTime, so an instance from the parameterless constructor reports
    ''' DateTime.MinValue here rather than an absent date.
    ''' </summary>
    Private _DataVenc_pcrp As DateTime

    Private _ValRetencao_pcrp As Double

    ''' <summary>
    ''' Both Byte fields accept 0 to 255. No code here restricts them to 0 and 1.
    ''' </summary>
    Private _CobrarTxAdm_pcrp As Byte

    Private _CobrarCPMF_pcrp As Byte

    ''' <summary>
    ''' Each argument goes through its overridable setter, so a subclass override sees the value
    ''' during construction.
    ''' </summary>
    Public Sub New(ByVal NumPropPcr_pcrp As Integer, ByVal NumParc_pcrp As String, ByVal CapRepasse_pcrp As String, ByVal DataVenc_pcrp As DateTime, ByVal ValRetencao_pcrp As Double, ByVal CobrarTxAdm_pcrp As Byte, ByVal CobrarCPMF_pcrp As Byte)
        Me.NumPropPcr_pcrp = NumPropPcr_pcrp

        Me.NumParc_pcrp = NumParc_pcrp

        Me.CapRepasse_pcrp = CapRepasse_pcrp

        Me.DataVenc_pcrp = DataVenc_pcrp

        Me.ValRetencao_pcrp = ValRetencao_pcrp

        Me.CobrarTxAdm_pcrp = CobrarTxAdm_pcrp

        Me.CobrarCPMF_pcrp = CobrarCPMF_pcrp
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property NumPropPcr_pcrp() As Integer
        Get
            Return Me._NumPropPcr_pcrp
        End Get
        Set(ByVal value As Integer)
            Me._NumPropPcr_pcrp = value
        End Set
    End Property

    Public Overridable Property NumParc_pcrp() As String
        Get
            Return Me._NumParc_pcrp
        End Get
        Set(ByVal value As String)
            Me._NumParc_pcrp = value
        End Set
    End Property

    Public Overridable Property CapRepasse_pcrp() As String
        Get
            Return Me._CapRepasse_pcrp
        End Get
        Set(ByVal value As String)
            Me._CapRepasse_pcrp = value
        End Set
    End Property

    Public Overridable Property DataVenc_pcrp() As DateTime
        Get
            Return Me._DataVenc_pcrp
        End Get
        Set(ByVal value As DateTime)
            Me._DataVenc_pcrp = value
        End Set
    End Property

    Public Overridable Property ValRetencao_pcrp() As Double
        Get
            Return Me._ValRetencao_pcrp
        End Get
        Set(ByVal value As Double)
            Me._ValRetencao_pcrp = value
        End Set
    End Property

    Public Overridable Property CobrarTxAdm_pcrp() As Byte
        Get
            Return Me._CobrarTxAdm_pcrp
        End Get
        Set(ByVal value As Byte)
            Me._CobrarTxAdm_pcrp = value
        End Set
    End Property

    Public Overridable Property CobrarCPMF_pcrp() As Byte
        Get
            Return Me._CobrarCPMF_pcrp
        End Get
        Set(ByVal value As Byte)
            Me._CobrarCPMF_pcrp = value
        End Set
    End Property

    Private colunas As _PropostaCustasRetencaoParcela.PropostaCustasRetencaoParcelaColumnNames
    ''' <summary>
    ''' The first call builds the object and stores it in colunas; later calls return that same
    ''' instance.
    ''' </summary>
    Public Function ColumnNames() As _PropostaCustasRetencaoParcela.PropostaCustasRetencaoParcelaColumnNames
        If colunas Is Nothing Then
            colunas = New _PropostaCustasRetencaoParcela.PropostaCustasRetencaoParcelaColumnNames()
        End If
        Return colunas
    End Function
End Class
