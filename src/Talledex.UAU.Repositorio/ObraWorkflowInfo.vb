' Holds six values of one record behind overridable properties, set through the six-argument
' constructor or individually after the empty constructor. Every field here is a plain type, so an
' empty instance reads as 0 for the numbers, Nothing for the strings and DateTime.MinValue for
' DataCad_owf, with no failing getter. ColumnNames supplies a column-names object that each
' instance creates once on first request and then reuses.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual generates the COM dual interface from the public members in declaration order; editing
''' that member list or its order changes the interface for early-bound callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ObraWorkflowInfo
    Inherits Info
    Private _NumVcwf_owf As Integer
    Private _NumWorkflow_owf As Short
    Private _Empresa_owf As Short
    Private _Obra_owf As String
    ''' <summary>
    ''' A plain DateTime, not Nullable, so an unset value reads as DateTime.MinValue instead of
    ''' throwing.
    ''' </summary>
    Private _DataCad_owf As DateTime
    Private _UsrCad_owf As String


    Public Sub New()
    End Sub

    ''' <summary>
    ''' The constructor assigns through the properties, so overriding setters in a derived class run
    ''' during construction.
    ''' </summary>
    Public Sub New(ByVal NumVcwf_owf As Integer, ByVal NumWorkflow_owf As Short, ByVal Empresa_owf As Short, ByVal Obra_owf As String, ByVal DataCad_owf As DateTime, ByVal UsrCad_owf As String)
        Me.NumVcwf_owf = NumVcwf_owf
        Me.NumWorkflow_owf = NumWorkflow_owf
        Me.Empresa_owf = Empresa_owf
        Me.Obra_owf = Obra_owf
        Me.DataCad_owf = DataCad_owf
        Me.UsrCad_owf = UsrCad_owf
    End Sub


    Public Overridable Property NumVcwf_owf() As Integer
        Get
            Return _NumVcwf_owf
        End Get
        Set(ByVal Value As Integer)
            _NumVcwf_owf = Value
        End Set
    End Property


    Public Overridable Property NumWorkflow_owf() As Short
        Get
            Return _NumWorkflow_owf
        End Get
        Set(ByVal Value As Short)
            _NumWorkflow_owf = Value
        End Set
    End Property


    Public Overridable Property Empresa_owf() As Short
        Get
            Return _Empresa_owf
        End Get
        Set(ByVal Value As Short)
            _Empresa_owf = Value
        End Set
    End Property


    Public Overridable Property Obra_owf() As String
        Get
            Return _Obra_owf
        End Get
        Set(ByVal Value As String)
            _Obra_owf = Value
        End Set
    End Property


    Public Overridable Property DataCad_owf() As DateTime
        Get
            Return _DataCad_owf
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_owf = Value
        End Set
    End Property


    Public Overridable Property UsrCad_owf() As String
        Get
            Return _UsrCad_owf
        End Get
        Set(ByVal Value As String)
            _UsrCad_owf = Value
        End Set
    End Property

    ''' <summary>
    ''' The object is created only while _columnNames is Nothing, so one instance always hands back
    ''' the same object.
    ''' </summary>
    Public Function ColumnNames() As _ObraWorkflow.ObraWorkflowColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ObraWorkflow.ObraWorkflowColumnNames
        End If
        Return _columnNames
    End Function
    Private _columnNames As _ObraWorkflow.ObraWorkflowColumnNames
End Class
