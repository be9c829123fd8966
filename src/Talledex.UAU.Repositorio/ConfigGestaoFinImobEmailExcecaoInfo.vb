''' <summary>
''' Holds one e-mail exception row that links a configuration number to a company, work and sale,
''' with ColumnNames supplying a column-name object that is cached per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigGestaoFinImobEmailExcecaoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Num_cgfiee and NumConfig_cgfiee are Long (64-bit), while Empresa_cgfiee is Short and
    ''' NumVenda_cgfiee is Integer, so a value copied between them must fit the narrower type or the
    ''' conversion overflows.
    ''' </summary>
    Protected _Num_cgfiee As Long
    Protected _NumConfig_cgfiee As Long
    Protected _Empresa_cgfiee As Short
    Protected _Obra_cgfiee As String
    ''' <summary>
    ''' NumVenda_cgfiee defaults to 0 under New(), so an unset sale and a sale numbered 0 look the
    ''' same.
    ''' </summary>
    Protected _NumVenda_cgfiee As Integer

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so a subclass override of any setter runs during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal Num_cgfiee As Long, ByVal NumConfig_cgfiee As Long, ByVal Empresa_cgfiee As Short, ByVal Obra_cgfiee As String, ByVal NumVenda_cgfiee As Integer)
        Me.Num_cgfiee = Num_cgfiee
        Me.NumConfig_cgfiee = NumConfig_cgfiee
        Me.Empresa_cgfiee = Empresa_cgfiee
        Me.Obra_cgfiee = Obra_cgfiee
        Me.NumVenda_cgfiee = NumVenda_cgfiee
    End Sub

    Public Overridable Property Num_cgfiee() As Long
        Get
            Return _Num_cgfiee
        End Get
        Set(ByVal value As Long)
            _Num_cgfiee = value
        End Set
    End Property

    Public Overridable Property NumConfig_cgfiee() As Long
        Get
            Return _NumConfig_cgfiee
        End Get
        Set(ByVal value As Long)
            _NumConfig_cgfiee = value
        End Set
    End Property

    Public Overridable Property Empresa_cgfiee() As Short
        Get
            Return _Empresa_cgfiee
        End Get
        Set(ByVal value As Short)
            _Empresa_cgfiee = value
        End Set
    End Property

    Public Overridable Property Obra_cgfiee() As String
        Get
            Return _Obra_cgfiee
        End Get
        Set(ByVal value As String)
            _Obra_cgfiee = value
        End Set
    End Property

    Public Overridable Property NumVenda_cgfiee() As Integer
        Get
            Return _NumVenda_cgfiee
        End Get
        Set(ByVal value As Integer)
            _NumVenda_cgfiee = value
        End Set
    End Property

    Private _columnNames As _ConfigGestaoFinImobEmailExcecao.ConfigGestaoFinImobEmailExcecaoColumnNames
    Public Function ColumnNames() As _ConfigGestaoFinImobEmailExcecao.ConfigGestaoFinImobEmailExcecaoColumnNames
        ' The column-name object is created once per instance, on the first call.
        If (_columnNames Is Nothing) Then
            _columnNames = New _ConfigGestaoFinImobEmailExcecao.ConfigGestaoFinImobEmailExcecaoColumnNames
        End If
        Return _columnNames
    End Function

End Class
