''' <summary>
''' Holds one e-mail configuration row (number, company, work and a Byte report type), with
''' ColumnNames supplying a column-name object that is cached per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigGestaoFinImobEmailInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Num_cgfie is Long, which matches the Long NumConfig_cgfiee in
    ''' ConfigGestaoFinImobEmailExcecaoInfo, so the value can be copied there without narrowing.
    ''' </summary>
    Protected _Num_cgfie As Long
    Protected _Empresa_cgfie As Short
    Protected _Obra_cgfie As String
    ''' <summary>
    ''' A Byte holds 0 to 255 and reads 0 when never set.
    ''' </summary>
    Protected _TipoRelatorio_cgfie As Byte

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so a subclass setter override runs here.
    ''' </summary>
    Public Sub New(ByVal Num_cgfie As Long, ByVal Empresa_cgfie As Short, ByVal Obra_cgfie As String, ByVal TipoRelatorio_cgfie As Byte)
        Me.Num_cgfie = Num_cgfie
        Me.Empresa_cgfie = Empresa_cgfie
        Me.Obra_cgfie = Obra_cgfie
        Me.TipoRelatorio_cgfie = TipoRelatorio_cgfie
    End Sub

    Public Overridable Property Num_cgfie() As Long
        Get
            Return _Num_cgfie
        End Get
        Set(ByVal value As Long)
            _Num_cgfie = value
        End Set
    End Property

    Public Overridable Property Empresa_cgfie() As Short
        Get
            Return _Empresa_cgfie
        End Get
        Set(ByVal value As Short)
            _Empresa_cgfie = value
        End Set
    End Property

    Public Overridable Property Obra_cgfie() As String
        Get
            Return _Obra_cgfie
        End Get
        Set(ByVal value As String)
            _Obra_cgfie = value
        End Set
    End Property

    Public Overridable Property TipoRelatorio_cgfie() As Byte
        Get
            Return _TipoRelatorio_cgfie
        End Get
        Set(ByVal value As Byte)
            _TipoRelatorio_cgfie = value
        End Set
    End Property

    Private _columnNames As _ConfigGestaoFinImobEmail.ConfigGestaoFinImobEmailColumnNames
    Public Function ColumnNames() As _ConfigGestaoFinImobEmail.ConfigGestaoFinImobEmailColumnNames
        ' Creates the column-name object on the first call and reuses it afterwards on this
        ' instance.
        If (_columnNames Is Nothing) Then
            _columnNames = New _ConfigGestaoFinImobEmail.ConfigGestaoFinImobEmailColumnNames
        End If
        Return _columnNames
    End Function

End Class
