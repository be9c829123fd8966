' Holds five values of one ObraOrcamento record in a mutable object on the DAL Info base class.
' Unlike its sibling Info classes, its backing fields are Protected, so a derived class can read
' or change them directly without going through the Overridable properties. ColumnNames lazily
' creates one column-names object per instance.
#Region " ObraOrcamentoInfo "
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ObraOrcamentoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Cache for ColumnNames; stays Nothing until the first call.
    ''' </summary>
    Private _columnNames As _ObraOrcamento.ObraOrcamentoColumnNames

#Region " Construtores "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Num_obrOrc comes first in the argument list, ahead of Empresa_obrOrc and Obra_obrOrc, so
    ''' positional calls must follow this order. Each value goes through its Overridable setter.
    ''' </summary>
    Public Sub New(ByVal Num_obrOrc As Int32, ByVal Empresa_obrOrc As Int16, ByVal Obra_obrOrc As String, ByVal ConsumirSaldoListaFatDireto_obrOrc As Boolean, ByVal ControlarComprasLFF_obrOrc As Boolean)
        Me.Num_obrOrc = Num_obrOrc
        Me.Empresa_obrOrc = Empresa_obrOrc
        Me.Obra_obrOrc = Obra_obrOrc
        Me.ConsumirSaldoListaFatDireto_obrOrc = ConsumirSaldoListaFatDireto_obrOrc
        Me.ControlarComprasLFF_obrOrc = ControlarComprasLFF_obrOrc
    End Sub
#End Region

#Region " Propriedades "
    ''' <summary>
    ''' Protected, so a subclass that writes _Num_obrOrc directly skips any overridden Num_obrOrc
    ''' setter. Logic placed in such an override runs only for assignments made through the
    ''' property.
    ''' </summary>
    Protected _Num_obrOrc As Int32
    Public Overridable Property Num_obrOrc() As Int32
        Get
            Return _Num_obrOrc
        End Get
        Set(ByVal Value As Int32)
            _Num_obrOrc = Value
        End Set
    End Property
    Protected _Empresa_obrOrc As Int16
    Public Overridable Property Empresa_obrOrc() As Int16
        Get
            Return _Empresa_obrOrc
        End Get
        Set(ByVal Value As Int16)
            _Empresa_obrOrc = Value
        End Set
    End Property
    Protected _Obra_obrOrc As String
    Public Overridable Property Obra_obrOrc() As String
        Get
            Return _Obra_obrOrc
        End Get
        Set(ByVal Value As String)
            _Obra_obrOrc = Value
        End Set
    End Property
    Protected _ConsumirSaldoListaFatDireto_obrOrc As Boolean
    Public Overridable Property ConsumirSaldoListaFatDireto_obrOrc() As Boolean
        Get
            Return _ConsumirSaldoListaFatDireto_obrOrc
        End Get
        Set(ByVal Value As Boolean)
            _ConsumirSaldoListaFatDireto_obrOrc = Value
        End Set
    End Property
    Protected _ControlarComprasLFF_obrOrc As Boolean
    Public Overridable Property ControlarComprasLFF_obrOrc() As Boolean
        Get
            Return _ControlarComprasLFF_obrOrc
        End Get
        Set(ByVal Value As Boolean)
            _ControlarComprasLFF_obrOrc = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The first call creates the object and later calls return that same instance.
    ''' </summary>
    Public Function ColumnNames() As _ObraOrcamento.ObraOrcamentoColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ObraOrcamento.ObraOrcamentoColumnNames
        End If
        Return _columnNames
    End Function

End Class
#End Region
