' Pairs an Integer with a Double in private fields behind overridable properties, and supplies a
' column-names object created on first request. Nothing bounds the Double, so zero or negative
' values are stored as given.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PropostaCustasRetencaoInfo
    Inherits Info

    Private _NumPropPven_pcr As Integer

    Private _ValMaximo_pcr As Double

    Public Sub New(ByVal NumPropPven_pcr As Integer, ByVal ValMaximo_pcr As Double)
        Me.NumPropPven_pcr = NumPropPven_pcr

        Me.ValMaximo_pcr = ValMaximo_pcr
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property NumPropPven_pcr() As Integer
        Get
            Return Me._NumPropPven_pcr
        End Get
        Set(ByVal value As Integer)
            Me._NumPropPven_pcr = value
        End Set
    End Property

    Public Overridable Property ValMaximo_pcr() As Double
        Get
            Return Me._ValMaximo_pcr
        End Get
        Set(ByVal value As Double)
            Me._ValMaximo_pcr = value
        End Set
    End Property

    Private colunas As _PropostaCustasRetencao.PropostaCustasRetencaoColumnNames
    ''' <summary>
    ''' Cached in colunas after the first call, so every later call on this instance returns the
    ''' same object.
    ''' </summary>
    Public Function ColumnNames() As _PropostaCustasRetencao.PropostaCustasRetencaoColumnNames
        If colunas Is Nothing Then
            colunas = New _PropostaCustasRetencao.PropostaCustasRetencaoColumnNames()
        End If
        Return colunas
    End Function
End Class
