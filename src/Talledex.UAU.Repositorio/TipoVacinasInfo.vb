' Holds a numbered entry with a description, a user string and a date for one record, exposed to
' COM as a dual interface. It keeps its values in private fields behind Overridable properties.
' The date alone is stored as nullable but read as a DateTime. ColumnNames supplies a helper
' instance that is created on first use and kept afterwards.
#If CSLA_NETFX = 40 OrElse CSLA_NETFX = 45 Then
#Else

#End If

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class TipoVacinasInfo
Inherits Talledex.UAU.DAL.Info
    ''' <summary>
    ''' A Short holds -32768 to 32767, and it reads 0 on a fresh object.
    ''' </summary>
    Private _Num_TVac As Short
    Private _Descricao_TVac As String
    Private _UsrCad_TVac As String
    ''' <summary>
    ''' No value until assigned. Reading DataCad_TVac first throws InvalidOperationException,
    ''' because the getter converts the nullable field to a DateTime.
    ''' </summary>
    Private _DataCad_TVac As Nullable(Of DateTime)
    Private _columnNames As _TipoVacinas.TipoVacinasColumnNames
#Region " Construtores "
    ''' <summary>
    ''' Construtor Sem Parâmetros
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Construtor com todas as informações
    ''' </summary>
    Public Sub New(Num_TVac As Short, Descricao_TVac As String, UsrCad_TVac As String, DataCad_TVac As DateTime)
        ' Fills every field through its property in declaration order. The date parameter is a
        ' DateTime, so the nullable field always ends up holding a value.
        Me.Num_TVac = Num_TVac
        Me.Descricao_TVac = Descricao_TVac
        Me.UsrCad_TVac = UsrCad_TVac
        Me.DataCad_TVac = DataCad_TVac
    End Sub
#End Region

    Public Overridable Property Num_TVac As Short
        Get
            Return _Num_TVac
        End Get
        Set(value As Short)
            _Num_TVac = value
        End Set
    End Property

    Public Overridable Property Descricao_TVac As String
        Get
            Return _Descricao_TVac
        End Get
        Set(value As String)
            _Descricao_TVac = value
        End Set
    End Property

    Public Overridable Property UsrCad_TVac As String
        Get
            Return _UsrCad_TVac
        End Get
        Set(value As String)
            _UsrCad_TVac = value
        End Set
    End Property

    Public Overridable Property DataCad_TVac As DateTime
        Get
            Return _DataCad_TVac
        End Get
        Set(value As DateTime)
            _DataCad_TVac = value
        End Set
    End Property

	Public Function ColumnNames() As _TipoVacinas.TipoVacinasColumnNames
		' Lazily created: the first call builds the helper, and later calls return the instance
		' stored in _columnNames.
		If _columnNames Is Nothing Then
			_columnNames = New _TipoVacinas.TipoVacinasColumnNames
		End If
		Return _columnNames
	End Function

End Class
