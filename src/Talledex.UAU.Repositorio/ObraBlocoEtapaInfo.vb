' Holds ten values (a Short, an Integer, four strings and four Dates) in Private fields behind
' Overridable properties, and supplies a column-names object created on first use. The full
' constructor assigns everything through the setters, while New() leaves numbers at 0, strings at
' Nothing and Dates at Date.MinValue. No property checks its value against another; for example,
' the three dates are stored independently.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ObraBlocoEtapa
Imports System.Runtime.InteropServices

''' <summary>
''' The AutoDual class interface is generated for COM from these public members, so their order and
''' types matter to early-bound clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ObraBlocoEtapaInfo
    Inherits Info

    ''' <summary>
    ''' Creates a new <see cref="ObraBlocoEtapaInfo" /> instance.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new <see cref="ObraBlocoEtapaInfo" /> instance.
    ''' </summary>
    Public Sub New(ByVal Empresa_obe As Short, ByVal Obra_obe As String, ByVal Num_obe As Integer, ByVal Cod_obe As String, ByVal Descr_obe As String, ByVal DataInicio_obe As Date, ByVal DataFim_obe As Date, ByVal DataEntrega_obe As Date, ByVal UsrCad_obe As String, ByVal DataCad_obe As Date)
        ' Setters are invoked instead of fields, so overriding setters in a derived class run
        ' during construction.
        Me.Empresa_obe = Empresa_obe
        Me.Obra_obe = Obra_obe
        Me.Num_obe = Num_obe
        Me.Cod_obe = Cod_obe
        Me.Descr_obe = Descr_obe
        Me.DataInicio_obe = DataInicio_obe
        Me.DataFim_obe = DataFim_obe
        Me.DataEntrega_obe = DataEntrega_obe
        Me.UsrCad_obe = UsrCad_obe
        Me.DataCad_obe = DataCad_obe
    End Sub

    ''' <summary>
    ''' Private storage leaves derived classes only the Overridable properties for access.
    ''' </summary>
    Private _Empresa_obe As Short

    ''' <summary>
    ''' Campo Empresa_obe.
    ''' </summary>
    Public Overridable Property Empresa_obe() As Short
        Get
            Return _Empresa_obe
        End Get
        Set(ByVal value As Short)
            _Empresa_obe = value
        End Set
    End Property


    Private _Obra_obe As String

    ''' <summary>
    ''' Campo Obra_obe.
    ''' </summary>
    Public Overridable Property Obra_obe() As String
        Get
            Return _Obra_obe
        End Get
        Set(ByVal value As String)
            _Obra_obe = value
        End Set
    End Property


    ''' <summary>
    ''' Num_obe is an Integer that reads 0 when not assigned.
    ''' </summary>
    Private _Num_obe As Integer

    ''' <summary>
    ''' Campo Num_obe.
    ''' </summary>
    Public Overridable Property Num_obe() As Integer
        Get
            Return _Num_obe
        End Get
        Set(ByVal value As Integer)
            _Num_obe = value
        End Set
    End Property


    Private _Cod_obe As String

    ''' <summary>
    ''' Campo Cod_obe.
    ''' </summary>
    Public Overridable Property Cod_obe() As String
        Get
            Return _Cod_obe
        End Get
        Set(ByVal value As String)
            _Cod_obe = value
        End Set
    End Property


    Private _Descr_obe As String

    ''' <summary>
    ''' Campo Descr_obe.
    ''' </summary>
    Public Overridable Property Descr_obe() As String
        Get
            Return _Descr_obe
        End Get
        Set(ByVal value As String)
            _Descr_obe = value
        End Set
    End Property


    ''' <summary>
    ''' Date defaults to Date.MinValue (midnight, 1 January of year 1) on an instance built with
    ''' New().
    ''' </summary>
    Private _DataInicio_obe As Date

    ''' <summary>
    ''' Campo DataInicio_obe.
    ''' </summary>
    Public Overridable Property DataInicio_obe() As Date
        Get
            Return _DataInicio_obe
        End Get
        Set(ByVal value As Date)
            _DataInicio_obe = value
        End Set
    End Property


    ''' <summary>
    ''' DataFim_obe is not compared with DataInicio_obe, so an end date earlier than the start date
    ''' is accepted.
    ''' </summary>
    Private _DataFim_obe As Date

    ''' <summary>
    ''' Campo DataFim_obe.
    ''' </summary>
    Public Overridable Property DataFim_obe() As Date
        Get
            Return _DataFim_obe
        End Get
        Set(ByVal value As Date)
            _DataFim_obe = value
        End Set
    End Property


    ''' <summary>
    ''' DataEntrega_obe is stored independently of the start and end dates, with no range check.
    ''' </summary>
    Private _DataEntrega_obe As Date

    ''' <summary>
    ''' Campo DataEntrega_obe.
    ''' </summary>
    Public Overridable Property DataEntrega_obe() As Date
        Get
            Return _DataEntrega_obe
        End Get
        Set(ByVal value As Date)
            _DataEntrega_obe = value
        End Set
    End Property


    ''' <summary>
    ''' UsrCad_obe is plain text, stored as given.
    ''' </summary>
    Private _UsrCad_obe As String

    ''' <summary>
    ''' Campo UsrCad_obe.
    ''' </summary>
    Public Overridable Property UsrCad_obe() As String
        Get
            Return _UsrCad_obe
        End Get
        Set(ByVal value As String)
            _UsrCad_obe = value
        End Set
    End Property


    ''' <summary>
    ''' DataCad_obe is not stamped automatically; it stays Date.MinValue unless a caller or the
    ''' constructor sets it.
    ''' </summary>
    Private _DataCad_obe As Date

    ''' <summary>
    ''' Campo DataCad_obe.
    ''' </summary>
    Public Overridable Property DataCad_obe() As Date
        Get
            Return _DataCad_obe
        End Get
        Set(ByVal value As Date)
            _DataCad_obe = value
        End Set
    End Property


    ''' <summary>
    ''' Cache for ColumnNames; it stays Nothing until the first call.
    ''' </summary>
    <System.Runtime.CompilerServices.SpecialName()> _
    Private ccy As ObraBlocoEtapaColumnNames

    Public Function ColumnNames() As ObraBlocoEtapaColumnNames
        ' The object is created once and reused for the life of this instance.
        If ccy Is Nothing Then
            ccy = New ObraBlocoEtapaColumnNames
        End If
        Return ccy
    End Function
End Class
