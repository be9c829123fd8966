#If CSLA_NETFX = 40 OrElse CSLA_NETFX = 45 Then
#Else

#End If

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class TipoUnidadeInfo
Inherits Talledex.UAU.DAL.Info
    Private _Cod_Tun As String
    Private _Descricao_Tun As String
    Private _UsrAlt_TUn As String
    ''' <summary>
    ''' Has no value after the parameterless constructor, so reading DataAlt_TUn throws
    ''' InvalidOperationException at that point. Once it has been set through the property, it
    ''' always holds a DateTime.
    ''' </summary>
    Private _DataAlt_TUn As Nullable(Of DateTime)
    Private _columnNames As _TipoUnidade.TipoUnidadeColumnNames
#Region " Construtores "
    ''' <summary>
    ''' Construtor Sem Parâmetros
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Construtor com todas as informações
    ''' </summary>
    Public Sub New(Cod_Tun As String, Descricao_Tun As String, UsrAlt_TUn As String, DataAlt_TUn As DateTime)
        ' Assigns through the properties, so overrides in a derived class run during construction.
        ' The date parameter is non-nullable, which leaves the date field filled.
        Me.Cod_Tun = Cod_Tun
        Me.Descricao_Tun = Descricao_Tun
        Me.UsrAlt_TUn = UsrAlt_TUn
        Me.DataAlt_TUn = DataAlt_TUn
    End Sub
#End Region

    Public Overridable Property Cod_Tun As String
        Get
            Return _Cod_Tun
        End Get
        Set(value As String)
            _Cod_Tun = value
        End Set
    End Property

    Public Overridable Property Descricao_Tun As String
        Get
            Return _Descricao_Tun
        End Get
        Set(value As String)
            _Descricao_Tun = value
        End Set
    End Property

    Public Overridable Property UsrAlt_TUn As String
        Get
            Return _UsrAlt_TUn
        End Get
        Set(value As String)
            _UsrAlt_TUn = value
        End Set
    End Property

    Public Overridable Property DataAlt_TUn As DateTime
        Get
            Return _DataAlt_TUn
        End Get
        Set(value As DateTime)
            _DataAlt_TUn = value
        End Set
    End Property

	Public Function ColumnNames() As _TipoUnidade.TipoUnidadeColumnNames
		' Created on the first call and cached. Every later call on this object returns the same
		' instance.
		If _columnNames Is Nothing Then
			_columnNames = New _TipoUnidade.TipoUnidadeColumnNames
		End If
		Return _columnNames
	End Function

End Class
