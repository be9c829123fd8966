#If CSLA_NETFX = 40 OrElse CSLA_NETFX = 45 Then
#Else

#End If

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class TipoVencInfo
Inherits Talledex.UAU.DAL.Info
    Private _Cod_tv As String
    Private _Descr_tv As String
    ''' <summary>
    ''' Freq_tv, Fixo_tv, Dia_tv, Inicio_tv, Util_tv, AtInat_tv and AntProrr_tv are all Byte fields.
    ''' Each stores 0 to 255 and reads 0 until it is set.
    ''' </summary>
    Private _Freq_tv As Byte
    Private _Fixo_tv As Byte
    Private _Dia_tv As Byte
    ''' <summary>
    ''' An Int16, so Interv_tv ranges from -32768 to 32767 and starts at 0.
    ''' </summary>
    Private _Interv_tv As Int16
    ''' <summary>
    ''' TipoInt_tv and TipoCont_tv are free strings. Nothing here checks their content or length.
    ''' </summary>
    Private _TipoInt_tv As String
    Private _TipoCont_tv As String
    Private _Inicio_tv As Byte
    Private _Util_tv As Byte
    Private _AtInat_tv As Byte
    ''' <summary>
    ''' The only nullable field in this class. Reading Anexos_Tv before any assignment throws
    ''' InvalidOperationException. Setting it to 5 stores 5, and the getter then returns 5.
    ''' </summary>
    Private _Anexos_Tv As Nullable(Of Byte)
    Private _AntProrr_tv As Byte
    Private _columnNames As _TipoVenc.TipoVencColumnNames
#Region " Construtores "
    ''' <summary>
    ''' Construtor Sem Parâmetros
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Construtor com todas as informações
    ''' </summary>
    Public Sub New(Cod_tv As String, Descr_tv As String, Freq_tv As Byte, Fixo_tv As Byte, Dia_tv As Byte, Interv_tv As Int16, TipoInt_tv As String, TipoCont_tv As String, Inicio_tv As Byte, Util_tv As Byte, AtInat_tv As Byte, Anexos_Tv As Byte, AntProrr_tv As Byte)
        ' Assigns the thirteen values through the properties in declaration order, so overridden
        ' setters see them in this order. Because Anexos_Tv arrives as a non-nullable Byte, the
        ' nullable field holds a value afterwards.
        Me.Cod_tv = Cod_tv
        Me.Descr_tv = Descr_tv
        Me.Freq_tv = Freq_tv
        Me.Fixo_tv = Fixo_tv
        Me.Dia_tv = Dia_tv
        Me.Interv_tv = Interv_tv
        Me.TipoInt_tv = TipoInt_tv
        Me.TipoCont_tv = TipoCont_tv
        Me.Inicio_tv = Inicio_tv
        Me.Util_tv = Util_tv
        Me.AtInat_tv = AtInat_tv
        Me.Anexos_Tv = Anexos_Tv
        Me.AntProrr_tv = AntProrr_tv
    End Sub
#End Region

    Public Overridable Property Cod_tv As String
        Get
            Return _Cod_tv
        End Get
        Set(value As String)
            _Cod_tv = value
        End Set
    End Property

    Public Overridable Property Descr_tv As String
        Get
            Return _Descr_tv
        End Get
        Set(value As String)
            _Descr_tv = value
        End Set
    End Property

    Public Overridable Property Freq_tv As Byte
        Get
            Return _Freq_tv
        End Get
        Set(value As Byte)
            _Freq_tv = value
        End Set
    End Property

    Public Overridable Property Fixo_tv As Byte
        Get
            Return _Fixo_tv
        End Get
        Set(value As Byte)
            _Fixo_tv = value
        End Set
    End Property

    Public Overridable Property Dia_tv As Byte
        Get
            Return _Dia_tv
        End Get
        Set(value As Byte)
            _Dia_tv = value
        End Set
    End Property

    Public Overridable Property Interv_tv As Int16
        Get
            Return _Interv_tv
        End Get
        Set(value As Int16)
            _Interv_tv = value
        End Set
    End Property

    Public Overridable Property TipoInt_tv As String
        Get
            Return _TipoInt_tv
        End Get
        Set(value As String)
            _TipoInt_tv = value
        End Set
    End Property

    Public Overridable Property TipoCont_tv As String
        Get
            Return _TipoCont_tv
        End Get
        Set(value As String)
            _TipoCont_tv = value
        End Set
    End Property

    Public Overridable Property Inicio_tv As Byte
        Get
            Return _Inicio_tv
        End Get
        Set(value As Byte)
            _Inicio_tv = value
        End Set
    End Property

    Public Overridable Property Util_tv As Byte
        Get
            Return _Util_tv
        End Get
        Set(value As Byte)
            _Util_tv = value
        End Set
    End Property

    Public Overridable Property AtInat_tv As Byte
        Get
            Return _AtInat_tv
        End Get
        Set(value As Byte)
            _AtInat_tv = value
        End Set
    End Property

    Public Overridable Property Anexos_Tv As Byte
        Get
            ' Converts the nullable field to Byte on each read, and that conversion fails while
            ' the field is still empty.
            Return _Anexos_Tv
        End Get
        Set(value As Byte)
            _Anexos_Tv = value
        End Set
    End Property

    Public Overridable Property AntProrr_tv As Byte
        Get
            Return _AntProrr_tv
        End Get
        Set(value As Byte)
            _AntProrr_tv = value
        End Set
    End Property

	Public Function ColumnNames() As _TipoVenc.TipoVencColumnNames
		' The first call creates the helper. Later calls return the same cached object without
		' creating another.
		If _columnNames Is Nothing Then
			_columnNames = New _TipoVenc.TipoVencColumnNames
		End If
		Return _columnNames
	End Function

End Class
