#If CSLA_NETFX = 40 OrElse CSLA_NETFX = 45 Then
#Else

#End If

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class TransporteConfInfo
Inherits Talledex.UAU.DAL.Info
    ''' <summary>
    ''' Empresa_Trans and NumSimu_trans are Int16 fields, ranging from -32768 to 32767, and start at
    ''' 0.
    ''' </summary>
    Protected _Empresa_Trans As Int16
    ''' <summary>
    ''' Obra_trans, CodIns_trans and CapIns_Trans are strings stored unchanged.
    ''' </summary>
    Protected _Obra_trans As String
    Protected _Numcot_trans As Integer
    Protected _NumSimu_trans As Int16
    Protected _CodIns_trans As String
    Protected _CapIns_Trans As String
    ''' <summary>
    ''' A Byte, so CondPag_trans holds 0 to 255.
    ''' </summary>
    Protected _CondPag_trans As Byte
    ''' <summary>
    ''' Numcot_trans, CodForn_trans and CodEmp_trans are non-nullable Integers that read 0 until
    ''' they are set.
    ''' </summary>
    Protected _CodForn_trans As Integer
    Protected _CodEmp_trans As Integer
    ''' <summary>
    ''' Nullable. Reading Datavenc_trans on an object built with the parameterless constructor
    ''' throws InvalidOperationException.
    ''' </summary>
    Protected _Datavenc_trans As Nullable(Of DateTime)
    ''' <summary>
    ''' Nullable Double, with the same read rule as Datavenc_trans. Setting it to 250.75 stores
    ''' 250.75 exactly, because that value has an exact binary form.
    ''' </summary>
    Protected _Valor_trans As Nullable(Of Double)
    Private _columnNames As _TransporteConf.TransporteConfColumnNames
#Region " Construtores "
    ''' <summary>
    ''' Construtor Sem Parâmetros
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Construtor com todas as informações
    ''' </summary>
    Public Sub New(Empresa_Trans As Int16, Obra_trans As String, Numcot_trans As Integer, NumSimu_trans As Int16, CodIns_trans As String, CapIns_Trans As String, CondPag_trans As Byte, CodForn_trans As Integer, CodEmp_trans As Integer, Datavenc_trans As DateTime, Valor_trans As Double)
        ' Assigns all eleven values through the properties, so overrides run during construction.
        ' The two nullable fields receive non-nullable arguments and therefore always hold values
        ' afterwards.
        Me.Empresa_Trans = Empresa_Trans
        Me.Obra_trans = Obra_trans
        Me.Numcot_trans = Numcot_trans
        Me.NumSimu_trans = NumSimu_trans
        Me.CodIns_trans = CodIns_trans
        Me.CapIns_Trans = CapIns_Trans
        Me.CondPag_trans = CondPag_trans
        Me.CodForn_trans = CodForn_trans
        Me.CodEmp_trans = CodEmp_trans
        Me.Datavenc_trans = Datavenc_trans
        Me.Valor_trans = Valor_trans
    End Sub
#End Region

    Public Overridable Property Empresa_Trans As Int16
        Get
            Return _Empresa_Trans
        End Get
        Set(value As Int16)
            _Empresa_Trans = value
        End Set
    End Property

    Public Overridable Property Obra_trans As String
        Get
            Return _Obra_trans
        End Get
        Set(value As String)
            _Obra_trans = value
        End Set
    End Property

    Public Overridable Property Numcot_trans As Integer
        Get
            Return _Numcot_trans
        End Get
        Set(value As Integer)
            _Numcot_trans = value
        End Set
    End Property

    Public Overridable Property NumSimu_trans As Int16
        Get
            Return _NumSimu_trans
        End Get
        Set(value As Int16)
            _NumSimu_trans = value
        End Set
    End Property

    Public Overridable Property CodIns_trans As String
        Get
            Return _CodIns_trans
        End Get
        Set(value As String)
            _CodIns_trans = value
        End Set
    End Property

    Public Overridable Property CapIns_Trans As String
        Get
            Return _CapIns_Trans
        End Get
        Set(value As String)
            _CapIns_Trans = value
        End Set
    End Property

    Public Overridable Property CondPag_trans As Byte
        Get
            Return _CondPag_trans
        End Get
        Set(value As Byte)
            _CondPag_trans = value
        End Set
    End Property

    Public Overridable Property CodForn_trans As Integer
        Get
            Return _CodForn_trans
        End Get
        Set(value As Integer)
            _CodForn_trans = value
        End Set
    End Property

    Public Overridable Property CodEmp_trans As Integer
        Get
            Return _CodEmp_trans
        End Get
        Set(value As Integer)
            _CodEmp_trans = value
        End Set
    End Property

    Public Overridable Property Datavenc_trans As DateTime
        Get
            ' The nullable field is converted to DateTime here, and the conversion fails while the
            ' field is still empty.
            Return _Datavenc_trans
        End Get
        Set(value As DateTime)
            _Datavenc_trans = value
        End Set
    End Property

    Public Overridable Property Valor_trans As Double
        Get
            ' The same conversion applies to the Double amount.
            Return _Valor_trans
        End Get
        Set(value As Double)
            _Valor_trans = value
        End Set
    End Property

	Public Function ColumnNames() As _TransporteConf.TransporteConfColumnNames
		' Created on the first call. The same cached instance comes back on each later call.
		If _columnNames Is Nothing Then
			_columnNames = New _TransporteConf.TransporteConfColumnNames
		End If
		Return _columnNames
	End Function

End Class
