''' <summary>
''' ComClass exposes the public members to COM. COM creation needs a
''' public parameterless constructor, so adding a constructor with parameters would break it.
''' </summary>
<ComClass()>
Public Class DTOServicosOrcValidarSincPlan
#Region "   V A R I A V E I S   "
    ''' <summary>
    ''' Each field is read and written only through its matching property below, which stores and
    ''' returns the value unchanged with no check, so an unset Int32 reads 0 and an unset String
    ''' reads Nothing.
    ''' </summary>
    Private _numPlaOrc As Int32
    Private _numCinsOrca As Int32
    ''' <summary>
    ''' Int16 holds only -32768 to 32767, so a wider Integer passed to EmpresaPl outside that range
    ''' raises an OverflowException on conversion.
    ''' </summary>
    Private _empresaPl As Int16
    Private _obraPl As String
    Private _produtoPl As Int32
    Private _contratoPl As Int32
    Private _itemPL As String
    Private _servicoPl As String
    Private _insumoPL As String
    ''' <summary>
    ''' Byte holds only 0 to 255, so a status outside that range cannot be stored here.
    ''' </summary>
    Private _statusValidacao As Byte
    Private _descValidacao As String
#End Region

#Region "   P R O P R I E D A D E S   "
    Public Property NumPlaOrc As Int32
        Get
            Return _numPlaOrc
        End Get
        Set(ByVal value As Int32)
            _numPlaOrc = value
        End Set
    End Property
    Public Property NumCinsOrca As Int32
        Get
            Return _numCinsOrca
        End Get
        Set(ByVal value As Int32)
            _numCinsOrca = value
        End Set
    End Property
    Public Property EmpresaPl As Int16
        Get
            Return _empresaPl
        End Get
        Set(ByVal value As Int16)
            _empresaPl = value
        End Set
    End Property
    Public Property ObraPl As String
        Get
            Return _obraPl
        End Get
        Set(ByVal value As String)
            _obraPl = value
        End Set
    End Property
    Public Property ProdutoPl As Int32
        Get
            Return _produtoPl
        End Get
        Set(ByVal value As Int32)
            _produtoPl = value
        End Set
    End Property
    ''' <summary>
    ''' Visual Basic ignores case in names, so the mixed casing of ContratoPL and servicoPl does not
    ''' change how Visual Basic code refers to them.
    ''' </summary>
    Public Property ContratoPL As Int32
        Get
            Return _contratoPl
        End Get
        Set(ByVal value As Int32)
            _contratoPl = value
        End Set
    End Property
    Public Property ItemPl As String
        Get
            Return _itemPL
        End Get
        Set(ByVal value As String)
            _itemPL = value
        End Set
    End Property
    Public Property servicoPl As String
        Get
            Return _servicoPl
        End Get
        Set(ByVal value As String)
            _servicoPl = value
        End Set
    End Property
    Public Property InsumoPl As String
        Get
            Return _insumoPL
        End Get
        Set(ByVal value As String)
            _insumoPL = value
        End Set
    End Property
    ''' <summary>
    ''' DescValidacao and StatusValidacao are set independently and neither setter touches the
    ''' other, so keeping the description consistent with the status is left to the caller.
    ''' </summary>
    Public Property DescValidacao As String
        Get
            Return _descValidacao
        End Get
        Set(ByVal value As String)
            _descValidacao = value
        End Set
    End Property
    Public Property StatusValidacao As Byte
        Get
            Return _statusValidacao
        End Get
        Set(ByVal value As Byte)
            _statusValidacao = value
        End Set
    End Property
#End Region

End Class
