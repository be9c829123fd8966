' Holds seven values in an Info-derived object: Int32 numbers, a Byte status, a description, a
' change date, a user and a Nullable _NumCio_opps. The fields are Protected behind Overridable
' properties. NumCio_opps exposes the Nullable as a plain Int32, so it must be assigned before it
' is read. The seven-argument constructor always assigns it. ColumnNames caches one column-name
' object per instance.
#Region "Imports"
Imports Talledex.UAU.DAL
#End Region

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OrcaPlanPendenciaSincInfo : Inherits Info

#Region "PROPERTIES"

    Protected _Num_opps As Int32
    Protected _NumPla_opps As Int32
    ''' <summary>
    ''' Byte, so the status holds 0 to 255. The class attaches no meaning to particular values.
    ''' </summary>
    Protected _StatusPend_opps As Byte
    Protected _DescPendencia_opps As String
    Protected _DataAlt_opps As DateTime
    Protected _UsrAlt_opps As String
    ''' <summary>
    ''' Nullable, so this number can be absent. A derived class can check HasValue on the field, but
    ''' the property cannot report emptiness.
    ''' </summary>
    Protected _NumCio_opps As Nullable(Of Int32)

    Public Overridable Property Num_opps() As Int32
        Get
            Return _Num_opps
        End Get
        Set(ByVal value As Int32)
            _Num_opps = value
        End Set
    End Property

    Public Overridable Property NumPla_opps() As Int32
        Get
            Return _NumPla_opps
        End Get
        Set(ByVal value As Int32)
            _NumPla_opps = value
        End Set
    End Property

    Public Overridable Property StatusPend_opps() As Byte
        Get
            Return _StatusPend_opps
        End Get
        Set(ByVal value As Byte)
            _StatusPend_opps = value
        End Set
    End Property

    Public Overridable Property DescPendencia_opps() As String
        Get
            Return _DescPendencia_opps
        End Get
        Set(ByVal value As String)
            _DescPendencia_opps = value
        End Set
    End Property

    Public Overridable Property DataAlt_opps() As DateTime
        Get
            Return _DataAlt_opps
        End Get
        Set(ByVal value As DateTime)
            _DataAlt_opps = value
        End Set
    End Property

    Public Overridable Property UsrAlt_opps() As String
        Get
            Return _UsrAlt_opps
        End Get
        Set(ByVal value As String)
            _UsrAlt_opps = value
        End Set
    End Property

    Public Overridable Property NumCio_opps() As Int32
        Get
            ' Value throws InvalidOperationException while _NumCio_opps is empty, as after the
            ' empty constructor.
            Return _NumCio_opps.Value()
        End Get
        Set(ByVal value As Int32)
            _NumCio_opps = value
        End Set
    End Property 
    Private _ColumnNames As _OrcaPlanPendenciaSinc.OrcaPlanPendenciaSincColumnNames

    ''' <summary>
    ''' Creates the column-name object the first time and returns that cached object afterwards.
    ''' </summary>
    Public Function ColumnNames() As _OrcaPlanPendenciaSinc.OrcaPlanPendenciaSincColumnNames

      If (_ColumnNames Is Nothing) Then
         _ColumnNames = New _OrcaPlanPendenciaSinc.OrcaPlanPendenciaSincColumnNames
      End If

      Return _ColumnNames
   End Function
#End Region

#Region "Construtores"

   ''' <summary>
   ''' Numbers and status start at 0, strings Nothing, DataAlt_opps DateTime.MinValue and
   ''' _NumCio_opps empty.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' NumCio_opps is passed as a plain Int32, so objects built here always have it filled.
   ''' </summary>
   Public Sub New( _
            ByVal Num_opps As Int32, _
            ByVal NumPla_opps As Int32, _
            ByVal StatusPend_opps As Byte, _
            ByVal DescPendencia_opps As String, _
            ByVal DataAlt_opps As DateTime, _
            ByVal UsrAlt_opps As String, _
            ByVal NumCio_opps As Int32 _
            )
      Me.Num_opps = Num_opps
      Me.NumPla_opps = NumPla_opps
      Me.StatusPend_opps = StatusPend_opps
      Me.DescPendencia_opps = DescPendencia_opps
      Me.DataAlt_opps = DataAlt_opps
      Me.UsrAlt_opps = UsrAlt_opps
      Me.NumCio_opps = NumCio_opps
   End Sub
#End Region

End Class
