' Holds eight values in an Info-derived object: Int32 numbers, Byte values, a Double weight and
' two Nullable fields, _NumPi_opi and _ValorSincronizado_opi. The fields are Protected, and the
' Overridable properties expose the Nullable ones as plain Int32 and Double. Reading those two
' properties needs a prior assignment, which the eight-argument constructor always provides.
' ColumnNames caches one column-name object per instance.
#Region "Imports"
Imports Talledex.UAU.DAL
#End Region

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OrcaPlanInsumoInfo : Inherits Info

#Region "PROPERTIES"

    Protected _Num_opi As Int32
    Protected _NumOp_opi As Int32
    Protected _NumCio_opi As Int32
    ''' <summary>
    ''' A derived class can test HasValue on this Protected field directly, which the plain Int32
    ''' property gives no way to do.
    ''' </summary>
    Protected _NumPi_opi As Nullable(Of Int32)
    Protected _TipoAtualizacao_opi As Byte
    Protected _Peso_opi As Double
    Protected _Sincronizado_opi As Byte
    ''' <summary>
    ''' Nullable Double. As with _NumPi_opi, the setter can fill it, but nothing here empties it
    ''' again.
    ''' </summary>
    Protected _ValorSincronizado_opi As Nullable(Of Double)

    Public Overridable Property Num_opi() As Int32
        Get
            Return _Num_opi
        End Get
        Set(ByVal value As Int32)
            _Num_opi = value
        End Set
    End Property

    Public Overridable Property NumOp_opi() As Int32
        Get
            Return _NumOp_opi
        End Get
        Set(ByVal value As Int32)
            _NumOp_opi = value
        End Set
    End Property

    Public Overridable Property NumCio_opi() As Int32
        Get
            Return _NumCio_opi
        End Get
        Set(ByVal value As Int32)
            _NumCio_opi = value
        End Set
    End Property

    Public Overridable Property NumPi_opi() As Int32
        Get
            ' Value throws InvalidOperationException while _NumPi_opi is empty.
            Return _NumPi_opi.Value()
        End Get
        Set(ByVal value As Int32)
            _NumPi_opi = value
        End Set
    End Property

    Public Overridable Property TipoAtualizacao_opi() As Byte
        Get
            Return _TipoAtualizacao_opi
        End Get
        Set(ByVal value As Byte)
            _TipoAtualizacao_opi = value
        End Set
    End Property

    Public Overridable Property Peso_opi() As Double
        Get
            Return _Peso_opi
        End Get
        Set(ByVal value As Double)
            _Peso_opi = value
        End Set
    End Property

    Public Overridable Property Sincronizado_opi() As Byte
        Get
            Return _Sincronizado_opi
        End Get
        Set(ByVal value As Byte)
            _Sincronizado_opi = value
        End Set
    End Property

    Public Overridable Property ValorSincronizado_opi() As Double
        Get
            ' Throws InvalidOperationException in the same way until a synchronized value has been
            ' assigned.
            Return _ValorSincronizado_opi.Value()
        End Get
        Set(ByVal value As Double)
            _ValorSincronizado_opi = value
        End Set
    End Property 
    Private _ColumnNames As _OrcaPlanInsumo.OrcaPlanInsumoColumnNames

    ''' <summary>
    ''' Creates the column-name object on first call and reuses it on every later call.
    ''' </summary>
    Public Function ColumnNames() As _OrcaPlanInsumo.OrcaPlanInsumoColumnNames

      If (_ColumnNames Is Nothing) Then
         _ColumnNames = New _OrcaPlanInsumo.OrcaPlanInsumoColumnNames
      End If

      Return _ColumnNames
   End Function
#End Region

#Region "Construtores"

   ''' <summary>
   ''' Numbers, Bytes and Peso_opi start at 0, while both Nullable fields stay empty, so their
   ''' getters throw until set.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Because every argument is a plain value, both Nullable fields end up filled and all eight
   ''' getters return normally.
   ''' </summary>
   Public Sub New( _
            ByVal Num_opi As Int32, _
            ByVal NumOp_opi As Int32, _
            ByVal NumCio_opi As Int32, _
            ByVal NumPi_opi As Int32, _
            ByVal TipoAtualizacao_opi As Byte, _
            ByVal Peso_opi As Double, _
            ByVal Sincronizado_opi As Byte, _
            ByVal ValorSincronizado_opi As Double _
            )
      Me.Num_opi = Num_opi
      Me.NumOp_opi = NumOp_opi
      Me.NumCio_opi = NumCio_opi
      Me.NumPi_opi = NumPi_opi
      Me.TipoAtualizacao_opi = TipoAtualizacao_opi
      Me.Peso_opi = Peso_opi
      Me.Sincronizado_opi = Sincronizado_opi
      Me.ValorSincronizado_opi = ValorSincronizado_opi
   End Sub
#End Region

End Class
