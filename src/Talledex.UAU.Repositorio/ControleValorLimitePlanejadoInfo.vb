Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <exclude />
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ControleValorLimitePlanejadoInfo : Inherits Info
    Private _Obra_cvlp As String
    Private _Empresa_cvlp As Short
    Private _Num_cvlp As Integer
    Private _ValorLimite_cvlp As Double
    ''' <summary>
    ''' TipoControle_cvlp and Status_cvlp are Bytes, so each holds only 0 to 255, and each reads 0
    ''' when never assigned.
    ''' </summary>
    Private _TipoControle_cvlp As Byte
    Private _Status_cvlp As Byte
    Private _UsrCad_cvlp As String
    ''' <summary>
    ''' This field is not nullable, so an unassigned date reads as DateTime.MinValue rather than
    ''' failing.
    ''' </summary>
    Private _DataCad_cvlp As DateTime

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each argument goes through its property, so overridden setters in a subclass run during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal Obra_cvlp As String, ByVal Empresa_cvlp As Short, ByVal Num_cvlp As Integer, ByVal ValorLimite_cvlp As Double, ByVal TipoControle_cvlp As Byte, ByVal Status_cvlp As Byte, ByVal UsrCad_cvlp As String, ByVal DataCad_cvlp As DateTime)
        Me.Obra_cvlp = Obra_cvlp
        Me.Empresa_cvlp = Empresa_cvlp
        Me.Num_cvlp = Num_cvlp
        Me.ValorLimite_cvlp = ValorLimite_cvlp
        Me.TipoControle_cvlp = TipoControle_cvlp
        Me.Status_cvlp = Status_cvlp
        Me.UsrCad_cvlp = UsrCad_cvlp
        Me.DataCad_cvlp = DataCad_cvlp
    End Sub

    Public Overridable Property Obra_cvlp As String
        Get
            Return _Obra_cvlp
        End Get
        Set(ByVal value As String)
            _Obra_cvlp = value
        End Set
    End Property

    Public Overridable Property Empresa_cvlp As Short
        Get
            Return _Empresa_cvlp
        End Get
        Set(ByVal value As Short)
            _Empresa_cvlp = value
        End Set
    End Property

    Public Overridable Property Num_cvlp As Integer
        Get
            Return _Num_cvlp
        End Get
        Set(ByVal value As Integer)
            _Num_cvlp = value
        End Set
    End Property

    Public Overridable Property ValorLimite_cvlp As Double
        Get
            Return _ValorLimite_cvlp
        End Get
        Set(ByVal value As Double)
            _ValorLimite_cvlp = value
        End Set
    End Property

    Public Overridable Property TipoControle_cvlp As Byte
        Get
            Return _TipoControle_cvlp
        End Get
        Set(ByVal value As Byte)
            _TipoControle_cvlp = value
        End Set
    End Property

    Public Overridable Property Status_cvlp As Byte
        Get
            Return _Status_cvlp
        End Get
        Set(ByVal value As Byte)
            _Status_cvlp = value
        End Set
    End Property

    Public Overridable Property UsrCad_cvlp As String
        Get
            Return _UsrCad_cvlp
        End Get
        Set(ByVal value As String)
            _UsrCad_cvlp = value
        End Set
    End Property

    Public Overridable Property DataCad_cvlp As DateTime
        Get
            Return _DataCad_cvlp
        End Get
        Set(ByVal value As DateTime)
            _DataCad_cvlp = value
        End Set
    End Property

    Private _columnNames As _ControleValorLimitePlanejado.ControleValorLimitePlanejadoColumnNames

    ''' <summary>
    ''' Builds the column-names object on first use and hands back the same instance afterward.
    ''' </summary>
    Public Function ColumnNames() As _ControleValorLimitePlanejado.ControleValorLimitePlanejadoColumnNames
        If IsNothing(_columnNames) Then
            _columnNames = New _ControleValorLimitePlanejado.ControleValorLimitePlanejadoColumnNames
        End If
        Return _columnNames
    End Function

End Class
