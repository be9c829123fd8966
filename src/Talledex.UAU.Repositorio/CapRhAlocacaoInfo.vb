' Carries one record of nine values as a COM-visible object whose properties read and write
' private fields. It can be filled at once through the full constructor, which goes through the
' Overridable setters, or property by property after the empty constructor. Only Anexo is nullable
' internally, so its getter is the one that requires a prior assignment. ColumnNames lazily
' supplies a per-instance column-names object.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual exposes the public members to COM through a generated dual interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CapRhAlocacaoInfo
    Inherits Info


    ''' <summary>
    ''' This is the only nullable field. Qtde_CapRhAloc is a plain Double, so it reads 0 when unset
    ''' instead of throwing.
    ''' </summary>
    Private _Anexo_CapRhAloc As Byte?
    Private _Num_CapRhAloc As Int32
    Private _Empresa_CapRhAloc As Int16
    Private _Obra_CapRhAloc As String
    Private _NumCapRh_CapRhAloc As Int32
    Private _Qtde_CapRhAloc As Double
    Private _DataCad_CapRhAloc As DateTime
    Private _UsrCad_CapRhAloc As String
    Private _DataFolha_CapRhAloc As DateTime

    ''' <summary>
    ''' Writes through the Overridable setters, so derived overrides run during construction. The
    ''' non-nullable Anexo parameter means the nullable field always holds a value afterwards.
    ''' </summary>
    Public Sub New(Anexo_CapRhAloc As Byte, Num_CapRhAloc As Int32, Empresa_CapRhAloc As Int16, Obra_CapRhAloc As String, NumCapRh_CapRhAloc As Int32, Qtde_CapRhAloc As Double, DataCad_CapRhAloc As DateTime, UsrCad_CapRhAloc As String, DataFolha_CapRhAloc As DateTime)
        Me.Anexo_CapRhAloc = Anexo_CapRhAloc
        Me.Num_CapRhAloc = Num_CapRhAloc
        Me.Empresa_CapRhAloc = Empresa_CapRhAloc
        Me.Obra_CapRhAloc = Obra_CapRhAloc
        Me.NumCapRh_CapRhAloc = NumCapRh_CapRhAloc
        Me.Qtde_CapRhAloc = Qtde_CapRhAloc
        Me.DataCad_CapRhAloc = DataCad_CapRhAloc
        Me.UsrCad_CapRhAloc = UsrCad_CapRhAloc
        Me.DataFolha_CapRhAloc = DataFolha_CapRhAloc
    End Sub
    Public Sub New()
    End Sub


    Public Overridable Property Anexo_CapRhAloc() As Byte
        Get
            ' Throws InvalidOperationException if the object came from New() and Anexo_CapRhAloc
            ' was never assigned.
            Return _Anexo_CapRhAloc.Value
        End Get
        Set(ByVal value As Byte)
            _Anexo_CapRhAloc = value
        End Set
    End Property
    Public Overridable Property Num_CapRhAloc() As Int32
        Get
            Return _Num_CapRhAloc
        End Get
        Set(ByVal value As Int32)
            _Num_CapRhAloc = value
        End Set
    End Property
    Public Overridable Property Empresa_CapRhAloc() As Int16
        Get
            Return _Empresa_CapRhAloc
        End Get
        Set(ByVal value As Int16)
            _Empresa_CapRhAloc = value
        End Set
    End Property
    Public Overridable Property Obra_CapRhAloc() As String
        Get
            Return _Obra_CapRhAloc
        End Get
        Set(ByVal value As String)
            _Obra_CapRhAloc = value
        End Set
    End Property
    Public Overridable Property NumCapRh_CapRhAloc() As Int32
        Get
            Return _NumCapRh_CapRhAloc
        End Get
        Set(ByVal value As Int32)
            _NumCapRh_CapRhAloc = value
        End Set
    End Property
    Public Overridable Property Qtde_CapRhAloc() As Double
        Get
            Return _Qtde_CapRhAloc
        End Get
        Set(ByVal value As Double)
            _Qtde_CapRhAloc = value
        End Set
    End Property
    Public Overridable Property DataCad_CapRhAloc() As DateTime
        Get
            Return _DataCad_CapRhAloc
        End Get
        Set(ByVal value As DateTime)
            _DataCad_CapRhAloc = value
        End Set
    End Property
    Public Overridable Property UsrCad_CapRhAloc() As String
        Get
            Return _UsrCad_CapRhAloc
        End Get
        Set(ByVal value As String)
            _UsrCad_CapRhAloc = value
        End Set
    End Property
    Public Overridable Property DataFolha_CapRhAloc() As DateTime
        Get
            Return _DataFolha_CapRhAloc
        End Get
        Set(ByVal value As DateTime)
            _DataFolha_CapRhAloc = value
        End Set
    End Property

    ''' <summary>
    ''' A class-level Dim is Private; the field caches the column-names object for this instance.
    ''' </summary>
    Dim _columnNames As _CapRhAlocacao.CapRhAlocacaoColumnNames
    Public Function ColumnNames() As _CapRhAlocacao.CapRhAlocacaoColumnNames
        ' The object is built on the first call only, so every later call on this instance returns
        ' the same object.
        If (_columnNames Is Nothing) Then
            _columnNames = New _CapRhAlocacao.CapRhAlocacaoColumnNames()
        End If
        Return _columnNames
    End Function

End Class
