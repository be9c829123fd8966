Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <exclude />
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CorEquipamentoInfo : Inherits Info
    Private _Codigo_CorEqu As Integer
    Private _DescCor_CorEqu As String
    ''' <summary>
    ''' This field is nullable, so it is Nothing after the parameterless constructor. The
    ''' DataAlt_CorEqu getter unwraps it with .Value and throws InvalidOperationException until a
    ''' date is assigned.
    ''' </summary>
    Private _DataAlt_CorEqu As DateTime?
    Private _UsrAlt_CorEqu As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes a plain DateTime, so instances built here always have a readable DataAlt_CorEqu. Each
    ''' argument passes through its property setter.
    ''' </summary>
    Public Sub New(ByVal Codigo_CorEqu As Integer, ByVal DescCor_CorEqu As String, ByVal DataAlt_CorEqu As DateTime, ByVal UsrAlt_CorEqu As String)
        Me.Codigo_CorEqu = Codigo_CorEqu
        Me.DescCor_CorEqu = DescCor_CorEqu
        Me.DataAlt_CorEqu = DataAlt_CorEqu
        Me.UsrAlt_CorEqu = UsrAlt_CorEqu
    End Sub

    Public Overridable Property Codigo_CorEqu As Integer
        Get
            Return _Codigo_CorEqu
        End Get
        Set(ByVal value As Integer)
            _Codigo_CorEqu = value
        End Set
    End Property

    Public Overridable Property DescCor_CorEqu As String
        Get
            Return _DescCor_CorEqu
        End Get
        Set(ByVal value As String)
            _DescCor_CorEqu = value
        End Set
    End Property

    Public Overridable Property DataAlt_CorEqu As DateTime
        Get
            Return _DataAlt_CorEqu.Value
        End Get
        Set(ByVal value As DateTime)
            _DataAlt_CorEqu = value
        End Set
    End Property

    Public Overridable Property UsrAlt_CorEqu As String
        Get
            Return _UsrAlt_CorEqu
        End Get
        Set(ByVal value As String)
            _UsrAlt_CorEqu = value
        End Set
    End Property

    Private _columnNames As _CorEquipamento.CorEquipamentoColumnNames

    ''' <summary>
    ''' Returns the cached column-names object, creating it on the first call.
    ''' </summary>
    Public Function ColumnNames() As _CorEquipamento.CorEquipamentoColumnNames
        If IsNothing(_columnNames) Then
            _columnNames = New _CorEquipamento.CorEquipamentoColumnNames
        End If
        Return _columnNames
    End Function

End Class
