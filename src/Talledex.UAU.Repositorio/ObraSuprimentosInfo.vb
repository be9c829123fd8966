' Holds five values for one record, three of them keys or text and two of them flags, behind
' overridable properties. The five-argument constructor sets them all through those properties,
' while the empty constructor leaves the strings as Nothing, the Short as 0 and both flags False.
' The backing fields are Protected, so a derived class can read or write them directly without
' going through an overriding setter. ColumnNames builds its column-names object once per instance
' and returns it from then on.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members to COM as a dual interface laid out in declaration order,
''' and that layout shifts whenever members are added, removed or reordered.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ObraSuprimentosInfo
    Inherits Info
    ''' <summary>
    ''' Protected fields: a subclass that writes these directly skips any logic it has placed in the
    ''' overridden property setters.
    ''' </summary>
    Protected _ObsOCForn_obrSup As String
    Protected _Empresa_obrSup As Short
    Protected _Obra_obrSup As String
    Protected _RecalculaDataEnt_obrSup As Boolean
    Protected _HabilitarFollowUP_obrSup As Boolean


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assignment goes through the properties, not the fields, so overrides take effect during
    ''' construction as well.
    ''' </summary>
    Public Sub New(ByVal ObsOCForn_obrSup As String, ByVal Empresa_obrSup As Short, ByVal Obra_obrSup As String, ByVal RecalculaDataEnt_obrSup As Boolean, ByVal HabilitarFollowUP_obrSup As Boolean)
        Me.ObsOCForn_obrSup = ObsOCForn_obrSup
        Me.Empresa_obrSup = Empresa_obrSup
        Me.Obra_obrSup = Obra_obrSup
        Me.RecalculaDataEnt_obrSup = RecalculaDataEnt_obrSup
        Me.HabilitarFollowUP_obrSup = HabilitarFollowUP_obrSup
    End Sub


    Public Overridable Property ObsOCForn_obrSup() As String
        Get
            Return _ObsOCForn_obrSup
        End Get
        Set(ByVal Value As String)
            _ObsOCForn_obrSup = Value
        End Set
    End Property


    Public Overridable Property Empresa_obrSup() As Short
        Get
            Return _Empresa_obrSup
        End Get
        Set(ByVal Value As Short)
            _Empresa_obrSup = Value
        End Set
    End Property


    Public Overridable Property Obra_obrSup() As String
        Get
            Return _Obra_obrSup
        End Get
        Set(ByVal Value As String)
            _Obra_obrSup = Value
        End Set
    End Property


    Public Overridable Property RecalculaDataEnt_obrSup() As Boolean
        Get
            Return _RecalculaDataEnt_obrSup
        End Get
        Set(ByVal Value As Boolean)
            _RecalculaDataEnt_obrSup = Value
        End Set
    End Property


    Public Overridable Property HabilitarFollowUP_obrSup() As Boolean
        Get
            Return _HabilitarFollowUP_obrSup
        End Get
        Set(ByVal Value As Boolean)
            _HabilitarFollowUP_obrSup = Value
        End Set
    End Property

    ''' <summary>
    ''' The object is created only when _columnNames is still Nothing, so every call after the first
    ''' returns the same instance.
    ''' </summary>
    Public Function ColumnNames() As _ObraSuprimentos.ObraSuprimentosColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ObraSuprimentos.ObraSuprimentosColumnNames
        End If
        Return _columnNames
    End Function
    Private _columnNames As _ObraSuprimentos.ObraSuprimentosColumnNames
End Class
