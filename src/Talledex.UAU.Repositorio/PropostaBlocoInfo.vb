' Holds one record of eight values: a pair of start and end numbers, the creating user and date,
' and an optional seller number kept in a Nullable field. Properties pass values straight through.
' Vendedor_prp returns .Value and throws until assigned. ColumnNames returns a
' PropostaBlocoColumnNames instance that is created on the first call and cached.
Imports System
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._PropostaBloco

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PropostaBlocoInfo
    Inherits Info

    Private _Empresa_prp As Int16
    Private _Obra_prp As String
    Private _Num_prp As Int32
    ''' <summary>
    ''' NumInicio_prp and NumFim_prp are stored independently, and nothing here requires
    ''' NumInicio_prp &lt;= NumFim_prp, so a pair such as 50 and 10 is kept as given.
    ''' </summary>
    Private _NumInicio_prp As Int32
    Private _NumFim_prp As Int32
    Private _UsrCad_prp As String
    Private _DataCad_prp As Date
    ''' <summary>
    ''' The seller number is the only optional field; an empty one makes Vendedor_prp throw on read.
    ''' </summary>
    Private _Vendedor_prp As Nullable(Of Int32)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Short and Integer are the VB aliases of Int16 and Int32, so these parameters match the
    ''' property types and need no conversion. Vendedor_prp is always present after this
    ''' constructor.
    ''' </summary>
    Public Sub New(Empresa_prp As Short, Obra_prp As String, Num_prp As Integer, NumInicio_prp As Integer, NumFim_prp As Integer, UsrCad_prp As String, DataCad_prp As Date, Vendedor_prp As Integer)
        Me.Empresa_prp = Empresa_prp
        Me.Obra_prp = Obra_prp
        Me.Num_prp = Num_prp
        Me.NumInicio_prp = NumInicio_prp
        Me.NumFim_prp = NumFim_prp
        Me.UsrCad_prp = UsrCad_prp
        Me.DataCad_prp = DataCad_prp
        Me.Vendedor_prp = Vendedor_prp
    End Sub

    Public Overridable Property Empresa_prp As Int16
        Get
            Return _Empresa_prp
        End Get
        Set(value As Int16)
            _Empresa_prp = value
        End Set
    End Property

    Public Overridable Property Obra_prp As String
        Get
            Return _Obra_prp
        End Get
        Set(value As String)
            _Obra_prp = value
        End Set
    End Property

    Public Overridable Property Num_prp As Int32
        Get
            Return _Num_prp
        End Get
        Set(value As Int32)
            _Num_prp = value
        End Set
    End Property

    Public Overridable Property NumInicio_prp As Int32
        Get
            Return _NumInicio_prp
        End Get
        Set(value As Int32)
            _NumInicio_prp = value
        End Set
    End Property

    Public Overridable Property NumFim_prp As Int32
        Get
            Return _NumFim_prp
        End Get
        Set(value As Int32)
            _NumFim_prp = value
        End Set
    End Property

    Public Overridable Property UsrCad_prp As String
        Get
            Return _UsrCad_prp
        End Get
        Set(value As String)
            _UsrCad_prp = value
        End Set
    End Property

    Public Overridable Property DataCad_prp As Date
        Get
            Return _DataCad_prp
        End Get
        Set(value As Date)
            _DataCad_prp = value
        End Set
    End Property

    Public Overridable Property Vendedor_prp As Int32
        Get
            ' Example: New() followed by reading Vendedor_prp throws InvalidOperationException;
            ' after Vendedor_prp = 7, the read returns 7.
            Return _Vendedor_prp.Value
        End Get
        Set(value As Int32)
            _Vendedor_prp = value
        End Set
    End Property

    Private _columnNames As PropostaBlocoColumnNames

    ''' <summary>
    ''' Builds PropostaBlocoColumnNames on first request and stores it, so one object always returns
    ''' the same instance.
    ''' </summary>
    Public Function ColumnNames() As PropostaBlocoColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New PropostaBlocoColumnNames
        End If
        Return _columnNames
    End Function

End Class
