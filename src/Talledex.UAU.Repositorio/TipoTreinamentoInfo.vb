#If CSLA_NETFX = 40 OrElse CSLA_NETFX = 45 Then
#Else

#End If

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class TipoTreinamentoInfo
Inherits Talledex.UAU.DAL.Info
    Protected _Num_TipTre As Integer
    Protected _Descri_TipTre As String
    ''' <summary>
    ''' Starts with no value. The Byte property converts it on every read, so reading Anexos_Tiptre
    ''' throws InvalidOperationException until something has been stored. The setter takes only a
    ''' Byte from 0 to 255, so it can never put the field back to no value.
    ''' </summary>
    Protected _Anexos_Tiptre As Nullable(Of Byte)
    Protected _CodTreinaESocial_TipTre As String
    ''' <summary>
    ''' Same rule as the Anexos field. On a fresh object TipoTreinaESocial_TipTre cannot be read
    ''' until it is assigned, while Num_TipTre reads 0 and the two strings read Nothing.
    ''' </summary>
    Protected _TipoTreinaESocial_TipTre As Nullable(Of Int16)
    Private _columnNames As _TipoTreinamento.TipoTreinamentoColumnNames
#Region " Construtores "
    ''' <summary>
    ''' Construtor Sem Parâmetros
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Construtor com todas as informações
    ''' </summary>
    Public Sub New(Num_TipTre As Integer, Descri_TipTre As String, Anexos_Tiptre As Byte, CodTreinaESocial_TipTre As String, TipoTreinaESocial_TipTre As Int16)
        ' Assigns through the Overridable properties instead of the fields, so a derived class's
        ' setter overrides also run here. Every parameter is non-nullable, so both nullable fields
        ' hold a value afterwards.
        Me.Num_TipTre = Num_TipTre
        Me.Descri_TipTre = Descri_TipTre
        Me.Anexos_Tiptre = Anexos_Tiptre
        Me.CodTreinaESocial_TipTre = CodTreinaESocial_TipTre
        Me.TipoTreinaESocial_TipTre = TipoTreinaESocial_TipTre
    End Sub
#End Region

    Public Overridable Property Num_TipTre As Integer
        Get
            Return _Num_TipTre
        End Get
        Set(value As Integer)
            _Num_TipTre = value
        End Set
    End Property

    Public Overridable Property Descri_TipTre As String
        Get
            Return _Descri_TipTre
        End Get
        Set(value As String)
            _Descri_TipTre = value
        End Set
    End Property

    Public Overridable Property Anexos_Tiptre As Byte
        Get
            Return _Anexos_Tiptre
        End Get
        Set(value As Byte)
            _Anexos_Tiptre = value
        End Set
    End Property

    Public Overridable Property CodTreinaESocial_TipTre As String
        Get
            Return _CodTreinaESocial_TipTre
        End Get
        Set(value As String)
            _CodTreinaESocial_TipTre = value
        End Set
    End Property

    Public Overridable Property TipoTreinaESocial_TipTre As Int16
        Get
            Return _TipoTreinaESocial_TipTre
        End Get
        Set(value As Int16)
            _TipoTreinaESocial_TipTre = value
        End Set
    End Property

	Public Function ColumnNames() As _TipoTreinamento.TipoTreinamentoColumnNames
		' Only the first call creates the helper. Later calls on the same object return that
		' cached instance.
		If _columnNames Is Nothing Then
			_columnNames = New _TipoTreinamento.TipoTreinamentoColumnNames
		End If
		Return _columnNames
	End Function

End Class
