' Carries one record of two Longs, a Short, a string and a nullable Integer as a COM-visible
' object derived from Info. NumBoe_comv is the one value that can be unset, and reading it then
' throws. The five-argument constructor assigns it, and the parameterless constructor leaves it
' empty. ColumnNames gives one lazily built object per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigObraManutenVendaAutoInfo
    Inherits Info

    Private _Num_comv As Long
    Private _NumMva_comv As Long
    Private _Empresa_comv As Short
    Private _Obra_comv As String
    ''' <summary>
    ''' Nullable while the other fields are not. It stays empty after New() until NumBoe_comv is
    ''' assigned.
    ''' </summary>
    Private _NumBoe_comv As Nullable(Of Integer)

    Sub New()
    End Sub

    Sub New( _
   ByVal Num_comv As Long, _
   ByVal NumMva_comv As Long, _
   ByVal Empresa_comv As Short, _
   ByVal Obra_comv As String, _
   ByVal NumBoe_comv As Integer)


        Me.Num_comv = Num_comv
        Me.NumMva_comv = NumMva_comv
        Me.Empresa_comv = Empresa_comv
        Me.Obra_comv = Obra_comv
        ' Passing an Integer here always stores a value. For example, 0 is stored as 0, not as
        ' empty, so the getter returns 0 instead of throwing.
        Me.NumBoe_comv = NumBoe_comv

    End Sub

    Public Overridable Property Num_comv() As Long
        Get
            Return _Num_comv
        End Get
        Set(ByVal Value As Long)
            _Num_comv = Value
        End Set
    End Property
    Public Overridable Property NumMva_comv() As Long
        Get
            Return _NumMva_comv
        End Get
        Set(ByVal Value As Long)
            _NumMva_comv = Value
        End Set
    End Property
    Public Overridable Property Empresa_comv() As Short
        Get
            Return _Empresa_comv
        End Get
        Set(ByVal Value As Short)
            _Empresa_comv = Value
        End Set
    End Property
    Public Overridable Property Obra_comv() As String
        Get
            Return _Obra_comv
        End Get
        Set(ByVal Value As String)
            _Obra_comv = Value
        End Set
    End Property
    Public Overridable Property NumBoe_comv() As Integer
        Get
            ' Reads .Value, so calling this before any assignment throws
            ' InvalidOperationException.
            Return _NumBoe_comv.Value
        End Get
        Set(ByVal Value As Integer)
            _NumBoe_comv = Value
        End Set
    End Property

    Private _columnNames As _ConfigObraManutenVendaAuto.ConfigObraManutenVendaAutoColumnNames
    Function ColumnNames() As _ConfigObraManutenVendaAuto.ConfigObraManutenVendaAutoColumnNames
        ' Creates the object only on first use and returns the cached instance on every later
        ' call.
        If _columnNames Is Nothing Then _columnNames = New _ConfigObraManutenVendaAuto.ConfigObraManutenVendaAutoColumnNames
        Return _columnNames
    End Function

End Class
