#If CSLA_NETFX = 40 OrElse CSLA_NETFX = 45 Then
#Else

#End If

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class TransfAlmoxCentralInfo
Inherits Talledex.UAU.DAL.Info
    ''' <summary>
    ''' NumSai_ItemAlmC and NumProc_ItemAlmC are Integers that range up to 2147483647.
    ''' </summary>
    Private _NumSai_ItemAlmC As Integer
    ''' <summary>
    ''' EmpresaSai_ItemAlmC and Empresa_ItemAlmC are two separate Int16 fields, each from -32768 to
    ''' 32767. Nothing here relates one to the other.
    ''' </summary>
    Private _EmpresaSai_ItemAlmC As Int16
    Private _Empresa_ItemAlmC As Int16
    Private _NumProc_ItemAlmC As Integer
    ''' <summary>
    ''' ObraProc_ItemAlmC and CodInsProc_ItemAlmC are stored exactly as given, without any checks.
    ''' </summary>
    Private _ObraProc_ItemAlmC As String
    Private _CodInsProc_ItemAlmC As String
    Private _columnNames As _TransfAlmoxCentral.TransfAlmoxCentralColumnNames
#Region " Construtores "
    ''' <summary>
    ''' Construtor Sem Parâmetros
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Construtor com todas as informações
    ''' </summary>
    Public Sub New(NumSai_ItemAlmC As Integer, EmpresaSai_ItemAlmC As Int16, Empresa_ItemAlmC As Int16, NumProc_ItemAlmC As Integer, ObraProc_ItemAlmC As String, CodInsProc_ItemAlmC As String)
        ' Copies each argument through its property, so derived classes that override a setter see
        ' each value during construction.
        Me.NumSai_ItemAlmC = NumSai_ItemAlmC
        Me.EmpresaSai_ItemAlmC = EmpresaSai_ItemAlmC
        Me.Empresa_ItemAlmC = Empresa_ItemAlmC
        Me.NumProc_ItemAlmC = NumProc_ItemAlmC
        Me.ObraProc_ItemAlmC = ObraProc_ItemAlmC
        Me.CodInsProc_ItemAlmC = CodInsProc_ItemAlmC
    End Sub
#End Region

    Public Overridable Property NumSai_ItemAlmC As Integer
        Get
            Return _NumSai_ItemAlmC
        End Get
        Set(value As Integer)
            _NumSai_ItemAlmC = value
        End Set
    End Property

    Public Overridable Property EmpresaSai_ItemAlmC As Int16
        Get
            Return _EmpresaSai_ItemAlmC
        End Get
        Set(value As Int16)
            _EmpresaSai_ItemAlmC = value
        End Set
    End Property

    Public Overridable Property Empresa_ItemAlmC As Int16
        Get
            Return _Empresa_ItemAlmC
        End Get
        Set(value As Int16)
            _Empresa_ItemAlmC = value
        End Set
    End Property

    Public Overridable Property NumProc_ItemAlmC As Integer
        Get
            Return _NumProc_ItemAlmC
        End Get
        Set(value As Integer)
            _NumProc_ItemAlmC = value
        End Set
    End Property

    Public Overridable Property ObraProc_ItemAlmC As String
        Get
            Return _ObraProc_ItemAlmC
        End Get
        Set(value As String)
            _ObraProc_ItemAlmC = value
        End Set
    End Property

    Public Overridable Property CodInsProc_ItemAlmC As String
        Get
            Return _CodInsProc_ItemAlmC
        End Get
        Set(value As String)
            _CodInsProc_ItemAlmC = value
        End Set
    End Property

	Public Function ColumnNames() As _TransfAlmoxCentral.TransfAlmoxCentralColumnNames
		' Only the first call creates the helper. Each later call returns the instance already
		' stored in _columnNames.
		If _columnNames Is Nothing Then
			_columnNames = New _TransfAlmoxCentral.TransfAlmoxCentralColumnNames
		End If
		Return _columnNames
	End Function

End Class
