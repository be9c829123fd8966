''' <summary>
''' Holds one received-instalment setting as a company, a work and a String type (Tipo_cgpr), with
''' ColumnNames supplying a column-name object that is cached per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigGestaoFinImobParcelasRecebidasInfo
    Inherits Talledex.UAU.DAL.Info

    Protected _Empresa_cgpr As Short
    Protected _Obra_cgpr As String
    ''' <summary>
    ''' Tipo_cgpr is a free String, Nothing until assigned, and the class checks no value of it.
    ''' </summary>
    Protected _Tipo_cgpr As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so a subclass setter override runs here.
    ''' </summary>
    Public Sub New(ByVal Empresa_cgpr As Short, ByVal Obra_cgpr As String, ByVal Tipo_cgpr As String)
        Me.Empresa_cgpr = Empresa_cgpr
        Me.Obra_cgpr = Obra_cgpr
        Me.Tipo_cgpr = Tipo_cgpr
    End Sub

    Public Overridable Property Empresa_cgpr() As Short
        Get
            Return _Empresa_cgpr
        End Get
        Set(ByVal value As Short)
            _Empresa_cgpr = value
        End Set
    End Property

    Public Overridable Property Obra_cgpr() As String
        Get
            Return _Obra_cgpr
        End Get
        Set(ByVal value As String)
            _Obra_cgpr = value
        End Set
    End Property

    Public Overridable Property Tipo_cgpr() As String
        Get
            Return _Tipo_cgpr
        End Get
        Set(ByVal value As String)
            _Tipo_cgpr = value
        End Set
    End Property

    Private _columnNames As _ConfigGestaoFinImobParcelasRecebidas.ConfigGestaoFinImobParcelasRecebidasColumnNames
    Public Function ColumnNames() As _ConfigGestaoFinImobParcelasRecebidas.ConfigGestaoFinImobParcelasRecebidasColumnNames
        ' Creates the column-name object on the first call and returns that same instance
        ' afterwards.
        If (_columnNames Is Nothing) Then
            _columnNames = New _ConfigGestaoFinImobParcelasRecebidas.ConfigGestaoFinImobParcelasRecebidasColumnNames
        End If
        Return _columnNames
    End Function

End Class
