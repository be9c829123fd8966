' Holds thirteen values as a data object derived from DAL.Info, filled either by the parameterized
' constructor or by setting properties after the parameterless one. Two fields are nullable
' internally but surface as plain DateTime and Int32 properties, so their getters depend on a
' value having been assigned first. ColumnNames returns a column-names object of the nested
' _ProvDescFerias type, created once per instance and reused. The other properties read and write
' their fields unchanged.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual exposes the public members to COM through a generated dual interface, allowing both
''' early and late binding.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ProvDescFeriasInfo
    Inherits DAL.Info

    Private _CodProvDesc_PDFer As Int16
    Private _NumCapRH_PDFer As Int32
    Private _DataAnoAq_PDFer As DateTime
    Private _NumFer_PDFer As Int16
    Private _DataFolha_PDFer As DateTime
    Private _CredDeb_PDFer As String
    Private _Valor_PDFer As Double
    Private _Qtde_PDFer As Double
    ''' <summary>
    ''' Starts as Nothing; it only gains a value through the constructor or the DataPgto_PDFer
    ''' setter.
    ''' </summary>
    Private _DataPgto_PDFer As DateTime?
    Private _Retencao_PDFer As Boolean
    Private _Cap_PDFer As String
    ''' <summary>
    ''' Starts as Nothing, like _DataPgto_PDFer, until the constructor or NumProc_PDFer setter
    ''' assigns it.
    ''' </summary>
    Private _NumProc_PDFer As Int32?
    Private _CodESocial_PDFer As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every argument passes through the Overridable properties, so the two nullable fields always
    ''' end up holding a value when this constructor is used.
    ''' </summary>
    Public Sub New(ByVal CodProvDesc_PDFer As Int16, ByVal NumCapRH_PDFer As Integer, ByVal DataAnoAq_PDFer As DateTime, ByVal NumFer_PDFer As Int16, ByVal DataFolha_PDFer As DateTime, ByVal CredDeb_PDFer As String, ByVal Valor_PDFer As Double, ByVal Qtde_PDFer As Double, ByVal DataPgto_PDFer As DateTime, ByVal Retencao_PDFer As Boolean, ByVal Cap_PDFer As String, ByVal NumProc_PDFer As Integer, ByVal CodESocial_PDFer As String)
        Me.CodProvDesc_PDFer = CodProvDesc_PDFer
        Me.NumCapRH_PDFer = NumCapRH_PDFer
        Me.DataAnoAq_PDFer = DataAnoAq_PDFer
        Me.NumFer_PDFer = NumFer_PDFer
        Me.DataFolha_PDFer = DataFolha_PDFer
        Me.CredDeb_PDFer = CredDeb_PDFer
        Me.Valor_PDFer = Valor_PDFer
        Me.Qtde_PDFer = Qtde_PDFer
        Me.DataPgto_PDFer = DataPgto_PDFer
        Me.Retencao_PDFer = Retencao_PDFer
        Me.Cap_PDFer = Cap_PDFer
        Me.NumProc_PDFer = NumProc_PDFer
        Me.CodESocial_PDFer = CodESocial_PDFer
    End Sub


    Public Overridable Property CodProvDesc_PDFer() As Int16
        Get
            Return Me._CodProvDesc_PDFer
        End Get
        Set(ByVal Value As Int16)
            Me._CodProvDesc_PDFer = Value
        End Set
    End Property

    Public Overridable Property NumCapRH_PDFer() As Int32
        Get
            Return Me._NumCapRH_PDFer
        End Get
        Set(ByVal Value As Int32)
            Me._NumCapRH_PDFer = Value
        End Set
    End Property

    Public Overridable Property DataAnoAq_PDFer() As DateTime
        Get
            Return Me._DataAnoAq_PDFer
        End Get
        Set(ByVal Value As DateTime)
            Me._DataAnoAq_PDFer = Value
        End Set
    End Property

    Public Overridable Property NumFer_PDFer() As Int16
        Get
            Return Me._NumFer_PDFer
        End Get
        Set(ByVal Value As Int16)
            Me._NumFer_PDFer = Value
        End Set
    End Property

    Public Overridable Property DataFolha_PDFer() As DateTime
        Get
            Return Me._DataFolha_PDFer
        End Get
        Set(ByVal Value As DateTime)
            Me._DataFolha_PDFer = Value
        End Set
    End Property

    Public Overridable Property CredDeb_PDFer() As String
        Get
            Return Me._CredDeb_PDFer
        End Get
        Set(ByVal Value As String)
            Me._CredDeb_PDFer = Value
        End Set
    End Property

    Public Overridable Property Valor_PDFer() As Double
        Get
            Return Me._Valor_PDFer
        End Get
        Set(ByVal Value As Double)
            Me._Valor_PDFer = Value
        End Set
    End Property

    Public Overridable Property Qtde_PDFer() As Double
        Get
            Return Me._Qtde_PDFer
        End Get
        Set(ByVal Value As Double)
            Me._Qtde_PDFer = Value
        End Set
    End Property

    ''' <summary>
    ''' The property type is plain DateTime, so callers cannot read or write Nothing through it.
    ''' </summary>
    Public Overridable Property DataPgto_PDFer() As DateTime
        Get
            ' Reading .Value throws InvalidOperationException when the field is still Nothing, as
            ' after the parameterless constructor with no setter call.
            Return Me._DataPgto_PDFer.Value
        End Get
        Set(ByVal Value As DateTime)
            ' The DateTime widens to a Nullable with HasValue True, so once set the field never
            ' goes back to Nothing through this setter.
            Me._DataPgto_PDFer = Value
        End Set
    End Property

    Public Overridable Property Retencao_PDFer() As Boolean
        Get
            Return Me._Retencao_PDFer
        End Get
        Set(ByVal Value As Boolean)
            Me._Retencao_PDFer = Value
        End Set
    End Property

    Public Overridable Property Cap_PDFer() As String
        Get
            Return Me._Cap_PDFer
        End Get
        Set(ByVal Value As String)
            Me._Cap_PDFer = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposed as plain Int32 although the backing field is nullable.
    ''' </summary>
    Public Overridable Property NumProc_PDFer() As Int32
        Get
            ' Throws InvalidOperationException if no value was ever assigned, the same rule as
            ' DataPgto_PDFer.
            Return Me._NumProc_PDFer.Value
        End Get
        Set(ByVal Value As Int32)
            Me._NumProc_PDFer = Value
        End Set
    End Property

    Public Overridable Property CodESocial_PDFer() As String
        Get
            Return Me._CodESocial_PDFer
        End Get
        Set(ByVal Value As String)
            Me._CodESocial_PDFer = Value
        End Set
    End Property

    ''' <summary>
    ''' The Static local is kept per instance, so the column-names object is built on the first call
    ''' and the same object is returned afterwards.
    ''' </summary>
    Public Function ColumnNames() As _ProvDescFerias.ProvDescFeriasColumnNames
        Static _ColumnNames As _ProvDescFerias.ProvDescFeriasColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ProvDescFerias.ProvDescFeriasColumnNames()
        End If

        Return _ColumnNames
    End Function

End Class
