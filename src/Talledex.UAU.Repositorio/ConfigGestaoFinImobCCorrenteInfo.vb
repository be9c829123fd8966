''' <summary>
''' Holds one configuration row keyed by company, work, bank and account values (Empresa_cgcc,
''' Obra_cgcc, Banco_cgcc, Conta_cgcc), with ColumnNames supplying a column-name object that is
''' cached per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigGestaoFinImobCCorrenteInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Empresa_cgcc and Banco_cgcc are Short, so they hold -32768 to 32767 and read 0 when never
    ''' set; the two String fields read Nothing instead.
    ''' </summary>
    Protected _Empresa_cgcc As Short
    Protected _Obra_cgcc As String
    Protected _Banco_cgcc As Short
    Protected _Conta_cgcc As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so a subclass setter override runs here, before
    ''' the subclass constructor body.
    ''' </summary>
    Public Sub New(ByVal Empresa_cgcc As Short, ByVal Obra_cgcc As String, ByVal Banco_cgcc As Short, ByVal Conta_cgcc As String)
        Me.Empresa_cgcc = Empresa_cgcc
        Me.Obra_cgcc = Obra_cgcc
        Me.Banco_cgcc = Banco_cgcc
        Me.Conta_cgcc = Conta_cgcc
    End Sub

    Public Overridable Property Empresa_cgcc() As Short
        Get
            Return _Empresa_cgcc
        End Get
        Set(ByVal value As Short)
            _Empresa_cgcc = value
        End Set
    End Property

    Public Overridable Property Obra_cgcc() As String
        Get
            Return _Obra_cgcc
        End Get
        Set(ByVal value As String)
            _Obra_cgcc = value
        End Set
    End Property

    Public Overridable Property Banco_cgcc() As Short
        Get
            Return _Banco_cgcc
        End Get
        Set(ByVal value As Short)
            _Banco_cgcc = value
        End Set
    End Property

    Public Overridable Property Conta_cgcc() As String
        Get
            Return _Conta_cgcc
        End Get
        Set(ByVal value As String)
            _Conta_cgcc = value
        End Set
    End Property

    Private _columnNames As _ConfigGestaoFinImobCCorrente.ConfigGestaoFinImobCCorrenteColumnNames
    Public Function ColumnNames() As _ConfigGestaoFinImobCCorrente.ConfigGestaoFinImobCCorrenteColumnNames
        ' The first call creates the column-name object, and every later call on this instance
        ' returns that same object.
        If (_columnNames Is Nothing) Then
            _columnNames = New _ConfigGestaoFinImobCCorrente.ConfigGestaoFinImobCCorrenteColumnNames
        End If
        Return _columnNames
    End Function

End Class
