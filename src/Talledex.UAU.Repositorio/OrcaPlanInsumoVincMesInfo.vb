' Holds five values in an Info-derived object: two Int32 numbers, a month DateTime, a Double value
' and a change date. Values come through the five-argument constructor or the Overridable
' properties over Protected fields. No field is Nullable, so every getter returns a value even on
' an empty instance. ColumnNames caches one column-name object per instance.
#Region "Imports"
Imports Talledex.UAU.DAL
#End Region

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OrcaPlanInsumoVincMesInfo : Inherits Info

#Region "PROPERTIES"

    ''' <summary>
    ''' Protected, so derived classes can reach the fields without going through the properties.
    ''' </summary>
    Protected _Num_opiv As Int32
    Protected _NumOpi_opiv As Int32
    ''' <summary>
    ''' Stored as a full DateTime. No code here trims it to the first day of a month or strips the
    ''' time.
    ''' </summary>
    Protected _MesVinc_opiv As DateTime
    Protected _ValorVinc_opiv As Double
    Protected _DataAlt_opiv As DateTime

    Public Overridable Property Num_opiv() As Int32
        Get
            Return _Num_opiv
        End Get
        Set(ByVal value As Int32)
            _Num_opiv = value
        End Set
    End Property

    Public Overridable Property NumOpi_opiv() As Int32
        Get
            Return _NumOpi_opiv
        End Get
        Set(ByVal value As Int32)
            _NumOpi_opiv = value
        End Set
    End Property

    Public Overridable Property MesVinc_opiv() As DateTime
        Get
            Return _MesVinc_opiv
        End Get
        Set(ByVal value As DateTime)
            _MesVinc_opiv = value
        End Set
    End Property

    Public Overridable Property ValorVinc_opiv() As Double
        Get
            Return _ValorVinc_opiv
        End Get
        Set(ByVal value As Double)
            _ValorVinc_opiv = value
        End Set
    End Property

    Public Overridable Property DataAlt_opiv() As DateTime
        Get
            Return _DataAlt_opiv
        End Get
        Set(ByVal value As DateTime)
            _DataAlt_opiv = value
        End Set
    End Property 
    Private _ColumnNames As _OrcaPlanInsumoVincMes.OrcaPlanInsumoVincMesColumnNames

    ''' <summary>
    ''' Returns the same column-name object on every call after the first one creates it.
    ''' </summary>
    Public Function ColumnNames() As _OrcaPlanInsumoVincMes.OrcaPlanInsumoVincMesColumnNames

      If (_ColumnNames Is Nothing) Then
         _ColumnNames = New _OrcaPlanInsumoVincMes.OrcaPlanInsumoVincMesColumnNames
      End If

      Return _ColumnNames
   End Function
#End Region

#Region "Construtores"

   ''' <summary>
   ''' Both numbers and ValorVinc_opiv start at 0, and both dates at DateTime.MinValue.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Assigns through the properties in parameter order. No argument is validated.
   ''' </summary>
   Public Sub New( _
            ByVal Num_opiv As Int32, _
            ByVal NumOpi_opiv As Int32, _
            ByVal MesVinc_opiv As DateTime, _
            ByVal ValorVinc_opiv As Double, _
            ByVal DataAlt_opiv As DateTime _
            )
      Me.Num_opiv = Num_opiv
      Me.NumOpi_opiv = NumOpi_opiv
      Me.MesVinc_opiv = MesVinc_opiv
      Me.ValorVinc_opiv = ValorVinc_opiv
      Me.DataAlt_opiv = DataAlt_opiv
   End Sub
#End Region

End Class
