' Holds six values of one record behind overridable properties on an Info subclass, exposed to COM
' through an AutoDual class interface. Unlike classes that keep their fields private, this one
' makes every backing field Protected, so derived classes can read and write the fields directly.
' No field is nullable, so every getter returns a value even on an object built with the empty
' constructor. ColumnNames caches one column-name object per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistSincronizacaoOrcaPlanInfo
    Inherits Info

    ''' <summary>
    ''' Protected fields let a subclass change a value without going through the matching setter, so
    ''' an overridden setter does not see those writes.
    ''' </summary>
    Protected _Num_hsop As Integer

    Protected _Empresa_hsop As Short

    Protected _Obra_hsop As String

    Protected _NumOrca_hsop As Integer

    Protected _UsrAlt_hsop As String

    ''' <summary>
    ''' Holds Date.MinValue until a date is assigned, and 0 for the numeric fields.
    ''' </summary>
    Protected _DataAlt_hsop As Date

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the overridable properties, so setter overrides in a derived class run
    ''' during construction.
    ''' </summary>
    Public Sub New(ByVal Num_hsop As Integer, _
                   ByVal Empresa_hsop As Short, _
                   ByVal Obra_hsop As String, _
                   ByVal NumOrca_hsop As Integer, _
                   ByVal UsrAlt_hsop As String, _
                   ByVal DataAlt_hsop As Date)

        Me.Num_hsop = Num_hsop
        Me.Empresa_hsop = Empresa_hsop
        Me.Obra_hsop = Obra_hsop
        Me.NumOrca_hsop = NumOrca_hsop
        Me.UsrAlt_hsop = UsrAlt_hsop
        Me.DataAlt_hsop = DataAlt_hsop

    End Sub

    Public Overridable Property Num_hsop() As Integer
        Get
            Return _Num_hsop
        End Get

        Set(ByVal Value As Integer)
            _Num_hsop = Value
        End Set
    End Property

    Public Overridable Property Empresa_hsop() As Short
        Get
            Return _Empresa_hsop
        End Get

        Set(ByVal Value As Short)
            _Empresa_hsop = Value
        End Set
    End Property

    Public Overridable Property Obra_hsop() As String
        Get
            Return _Obra_hsop
        End Get

        Set(ByVal Value As String)
            _Obra_hsop = Value
        End Set
    End Property

    Public Overridable Property NumOrca_hsop() As Integer
        Get
            Return _NumOrca_hsop
        End Get

        Set(ByVal Value As Integer)
            _NumOrca_hsop = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_hsop() As String
        Get
            Return _UsrAlt_hsop
        End Get

        Set(ByVal Value As String)
            _UsrAlt_hsop = Value
        End Set
    End Property

    Public Overridable Property DataAlt_hsop() As Date
        Get
            Return _DataAlt_hsop
        End Get

        Set(ByVal Value As Date)
            _DataAlt_hsop = Value
        End Set
    End Property


    ' Column Names

    Private WithEvents _columnNamesCache As _HistSincronizacaoOrcaPlan.HistSincronizacaoOrcaPlanColumnNames

    ''' <summary>
    ''' The object is built on the first call only, and later calls on the same instance return the
    ''' cached one.
    ''' </summary>
    Public Function ColumnNames() As _HistSincronizacaoOrcaPlan.HistSincronizacaoOrcaPlanColumnNames

        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _HistSincronizacaoOrcaPlan.HistSincronizacaoOrcaPlanColumnNames
        End If
        Return _columnNamesCache

    End Function

End Class
