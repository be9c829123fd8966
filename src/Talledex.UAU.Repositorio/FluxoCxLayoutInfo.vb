''' <summary>
''' Carries five values (an Integer, two strings, a DateTime and a Byte) through overridable
''' properties over private fields, on top of Talledex.UAU.DAL.Info. The values arrive either one
''' property at a time after the empty constructor, or all together through the five-argument
''' constructor. ColumnNames returns a per-instance helper created on demand.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FluxoCxLayoutInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Campos"
    Private _Num_Fcl As Integer
    Private _Descricao_Fcl As String
    Private _UsrAlt_Fcl As String
    Private _DataAlt_Fcl As DateTime
    ''' <summary>
    ''' This is a Byte field, so Tipo_Fcl only stores values from 0 to 255.
    ''' </summary>
    Private _Tipo_Fcl As Byte
#End Region

#Region "Construtores"
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Sets each property in parameter order through the overridable setters. The empty constructor
    ''' instead leaves DataAlt_Fcl at DateTime.MinValue and both strings as Nothing.
    ''' </summary>
    Public Sub New(ByVal Num_Fcl As Integer, ByVal Descricao_Fcl As String, ByVal UsrAlt_Fcl As String, ByVal DataAlt_Fcl As DateTime, ByVal Tipo_Fcl As Byte)
        Me.Num_Fcl = Num_Fcl
        Me.Descricao_Fcl = Descricao_Fcl
        Me.UsrAlt_Fcl = UsrAlt_Fcl
        Me.DataAlt_Fcl = DataAlt_Fcl
        Me.Tipo_Fcl = Tipo_Fcl
    End Sub
#End Region

#Region "Propriedades"
    Public Overridable Property Num_Fcl() As Integer
        Get
            Return _Num_Fcl
        End Get
        Set(ByVal value As Integer)
            _Num_Fcl = value
        End Set
    End Property

    Public Overridable Property Descricao_Fcl() As String
        Get
            Return _Descricao_Fcl
        End Get
        Set(ByVal value As String)
            _Descricao_Fcl = value
        End Set
    End Property

    Public Overridable Property UsrAlt_Fcl() As String
        Get
            Return _UsrAlt_Fcl
        End Get
        Set(ByVal value As String)
            _UsrAlt_Fcl = value
        End Set
    End Property

    Public Overridable Property DataAlt_Fcl() As DateTime
        Get
            Return _DataAlt_Fcl
        End Get
        Set(ByVal value As DateTime)
            _DataAlt_Fcl = value
        End Set
    End Property

    Public Overridable Property Tipo_Fcl() As Byte
        Get
            Return _Tipo_Fcl
        End Get
        Set(ByVal value As Byte)
            _Tipo_Fcl = value
        End Set
    End Property

#End Region

#Region "ColumnNames"
    Private _columnNames As _FluxoCxLayout.FluxoCxLayoutColumnNames
    ''' <summary>
    ''' Creates the helper on the first call and reuses it on every later call for this instance.
    ''' </summary>
    Public Function ColumnNames() As _FluxoCxLayout.FluxoCxLayoutColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _FluxoCxLayout.FluxoCxLayoutColumnNames
        End If

        Return _columnNames
    End Function
#End Region


End Class
