' Carries four values in overridable properties over Talledex.UAU.DAL.Info, exposed to COM via
' AutoDual. Two of them are stored as nullable but surfaced as plain Short and Double, so their
' getters depend on a value having been assigned. ColumnNames builds and caches one
' SindProvDesc.SindProvDescColumnNames per instance.
Option Strict On
Option Explicit On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class SindProvDescInfo
    Inherits Talledex.UAU.DAL.Info

    Private _CodPes_SindAd As Integer
    Private _CodProvDesc_SindAd As Short
    ''' <summary>
    ''' Nullable: it has no value until the full constructor or the setter assigns one.
    ''' </summary>
    Private _CodPrDesAcum_SindAd As Short?
    Private _PorcTempo_SindAd As Double?

    Sub New()
    End Sub

    ''' <summary>
    ''' Every argument is non-nullable, so this constructor always leaves both nullable fields
    ''' holding a value.
    ''' </summary>
    Sub New(ByVal CodPes_SindAd As Integer, ByVal CodProvDesc_SindAd As Short, ByVal CodPrDesAcum_SindAd As Short, ByVal PorcTempo_SindAd As Double)
        Me.CodPes_SindAd = CodPes_SindAd
        Me.CodProvDesc_SindAd = CodProvDesc_SindAd
        Me.CodPrDesAcum_SindAd = CodPrDesAcum_SindAd
        Me.PorcTempo_SindAd = PorcTempo_SindAd

    End Sub

    Public Overridable Property CodPes_SindAd() As Integer
        Get
            Return Me._CodPes_SindAd
        End Get
        Set(ByVal Value As Integer)
            Me._CodPes_SindAd = Value
        End Set
    End Property

    Public Overridable Property CodProvDesc_SindAd() As Short
        Get
            Return Me._CodProvDesc_SindAd
        End Get
        Set(ByVal Value As Short)
            Me._CodProvDesc_SindAd = Value
        End Set
    End Property

    Public Overridable Property CodPrDesAcum_SindAd() As Short
        Get
            ' .Value throws InvalidOperationException when nothing has been assigned, for example
            ' right after New().
            Return Me._CodPrDesAcum_SindAd.Value
        End Get
        Set(ByVal Value As Short)
            Me._CodPrDesAcum_SindAd = Value
        End Set
    End Property

    Public Overridable Property PorcTempo_SindAd() As Double
        Get
            ' Same rule as CodPrDesAcum_SindAd: reading this before any assignment throws.
            Return Me._PorcTempo_SindAd.Value
        End Get
        Set(ByVal Value As Double)
            Me._PorcTempo_SindAd = Value
        End Set
    End Property

    Dim bna As SindProvDesc.SindProvDescColumnNames
    Public Function ColumnNames() As SindProvDesc.SindProvDescColumnNames
        ' Lazily created on first call and reused afterwards for this instance.
        If bna Is Nothing Then
            bna = New SindProvDesc.SindProvDescColumnNames
        End If

        Return bna
    End Function

End Class
