' Holds seven values as a data object derived from DAL.Info, filled either by the parameterized
' constructor or by setting properties after the parameterless one. Each property reads and writes
' its own private field with no checks or conversion. ColumnNames returns a column-names object of
' the nested _ProvDescFeriasDetalhe type, created on the first call and reused afterwards.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so COM clients can
''' bind to these properties either early or late.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ProvDescFeriasDetalheInfo
    Inherits DAL.Info

    Private _CodProvDesc_PDFerD As Int16
    Private _NumCapRH_PDFerD As Int32
    Private _DataAnoAq_PDFerD As DateTime
    Private _NumFer_PDFerD As Int16
    Private _DataFolha_PDFerD As DateTime
    Private _CodDesconto_PDFerD As Int16
    Private _Valor_PDFerD As Double

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Values go through the Overridable properties rather than straight into the fields, so a
    ''' derived class that overrides a setter sees these assignments during construction; the
    ''' parameterless base constructor runs implicitly first.
    ''' </summary>
    Public Sub New(ByVal CodProvDesc_PDFerD As Int16, ByVal NumCapRH_PDFerD As Integer, ByVal DataAnoAq_PDFerD As DateTime, ByVal NumFer_PDFerD As Int16, ByVal DataFolha_PDFerD As DateTime, ByVal CodDesconto_PDFerD As Int16, ByVal Valor_PDFerD As Double)
        Me.CodProvDesc_PDFerD = CodProvDesc_PDFerD
        Me.NumCapRH_PDFerD = NumCapRH_PDFerD
        Me.DataAnoAq_PDFerD = DataAnoAq_PDFerD
        Me.NumFer_PDFerD = NumFer_PDFerD
        Me.DataFolha_PDFerD = DataFolha_PDFerD
        Me.CodDesconto_PDFerD = CodDesconto_PDFerD
        Me.Valor_PDFerD = Valor_PDFerD
    End Sub


    Public Overridable Property CodProvDesc_PDFerD() As Int16
        Get
            Return Me._CodProvDesc_PDFerD
        End Get
        Set(ByVal Value As Int16)
            Me._CodProvDesc_PDFerD = Value
        End Set
    End Property

    Public Overridable Property NumCapRH_PDFerD() As Int32
        Get
            Return Me._NumCapRH_PDFerD
        End Get
        Set(ByVal Value As Int32)
            Me._NumCapRH_PDFerD = Value
        End Set
    End Property

    Public Overridable Property DataAnoAq_PDFerD() As DateTime
        Get
            Return Me._DataAnoAq_PDFerD
        End Get
        Set(ByVal Value As DateTime)
            Me._DataAnoAq_PDFerD = Value
        End Set
    End Property

    Public Overridable Property NumFer_PDFerD() As Int16
        Get
            Return Me._NumFer_PDFerD
        End Get
        Set(ByVal Value As Int16)
            Me._NumFer_PDFerD = Value
        End Set
    End Property

    Public Overridable Property DataFolha_PDFerD() As DateTime
        Get
            Return Me._DataFolha_PDFerD
        End Get
        Set(ByVal Value As DateTime)
            Me._DataFolha_PDFerD = Value
        End Set
    End Property

    Public Overridable Property CodDesconto_PDFerD() As Int16
        Get
            Return Me._CodDesconto_PDFerD
        End Get
        Set(ByVal Value As Int16)
            Me._CodDesconto_PDFerD = Value
        End Set
    End Property

    Public Overridable Property Valor_PDFerD() As Double
        Get
            Return Me._Valor_PDFerD
        End Get
        Set(ByVal Value As Double)
            Me._Valor_PDFerD = Value
        End Set
    End Property

    ''' <summary>
    ''' The Static local belongs to this instance, so each object builds its column-names object on
    ''' the first call and returns that same object on every later call.
    ''' </summary>
    Public Function ColumnNames() As _ProvDescFeriasDetalhe.ProvDescFeriasDetalheColumnNames
        Static _ColumnNames As _ProvDescFeriasDetalhe.ProvDescFeriasDetalheColumnNames

        ' Only the first call finds Nothing here; later calls skip creation.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ProvDescFeriasDetalhe.ProvDescFeriasDetalheColumnNames()
        End If

        Return _ColumnNames
    End Function

End Class
