' Pairs an Int32 number with a string code on a Talledex.UAU.DAL.Info subclass exposed to COM
' through an AutoDual interface. It has no logic beyond storage, and ColumnNames lazily creates
' and caches a column-names object.
Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CapacitacaoEnvolvidaInfo
    Inherits Talledex.UAU.DAL.Info

    Private _NumTipCapaci_CapaciEnv As Int32
    Private _CodCargo_CapaciEnv As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Both values pass through the Overridable setters.
    ''' </summary>
    Public Sub New(ByVal NumTipCapaci_CapaciEnv As Int32, ByVal CodCargo_CapaciEnv As String)
        MyBase.New()
        Me.NumTipCapaci_CapaciEnv = NumTipCapaci_CapaciEnv
        Me.CodCargo_CapaciEnv = CodCargo_CapaciEnv
    End Sub

    Public Overridable Property NumTipCapaci_CapaciEnv() As Int32
        Get
            Return _NumTipCapaci_CapaciEnv
        End Get
        Set(ByVal Value As Int32)
            _NumTipCapaci_CapaciEnv = Value
        End Set
    End Property

    Public Overridable Property CodCargo_CapaciEnv() As String
        Get
            Return _CodCargo_CapaciEnv
        End Get
        Set(ByVal Value As String)
            _CodCargo_CapaciEnv = Value
        End Set
    End Property

    Private _columnNames As _CapacitacaoEnvolvida.CapacitacaoEnvolvidaColumnNames
    Public Function ColumnNames() As _CapacitacaoEnvolvida.CapacitacaoEnvolvidaColumnNames
        ' Built on the first call; later calls return the same object.
        If _columnNames Is Nothing Then _columnNames = New _CapacitacaoEnvolvida.CapacitacaoEnvolvidaColumnNames
        Return _columnNames
    End Function

End Class
