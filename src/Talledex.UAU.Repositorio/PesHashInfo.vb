' Carries one PesHash row as a COM-visible data object whose properties are plain reads and writes
' over backing fields, with no validation or conversion. The two optional codes are stored as
' Integer? but exposed as Integer, so each must be assigned before it is read. ColumnNames gives
' out a column-name helper from the DAL namespace, built on the first call and reused by the same
' instance afterwards.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has the runtime build a dual COM class interface from the public members, so
''' early-bound COM clients depend on their order and signatures; adding, removing or reordering
''' members changes that interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PesHashInfo
    Inherits Info

#Region "Atributos"

    ''' <summary>
    ''' Protected, so a derived class can write these fields directly and skip any override of the
    ''' Overridable properties.
    ''' </summary>
    Protected _Cod_PHash As Integer
    Protected _TabOrigem_PHash As String
    Protected _Campo_PHash As String
    Protected _Valor_PHash As String
    Protected _UsrCad_PHash As String
    Protected _DtCad_PHash As DateTime
    ''' <summary>
    ''' Stays Nothing after the parameterless constructor until CodPes_PHash or NumPpt_PHash is
    ''' assigned.
    ''' </summary>
    Protected _CodPes_PHash As Integer?
    Protected _NumPpt_PHash As Integer?
#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves Cod_PHash at 0, the strings at Nothing, DtCad_PHash at DateTime.MinValue and both
    ''' nullable codes at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so a derived setter override runs here, before
    ''' the derived constructor body; afterwards both nullable codes hold values.
    ''' </summary>
    Public Sub New(ByVal Cod_PHash As Integer, ByVal TabOrigem_PHash As String, ByVal Campo_PHash As String, ByVal Valor_PHash As String, ByVal UsrCad_PHash As String, ByVal DtCad_PHash As DateTime, ByVal CodPes_PHash As Integer, ByVal NumPpt_PHash As Integer)
        Me.Cod_PHash = Cod_PHash
        Me.TabOrigem_PHash = TabOrigem_PHash
        Me.Campo_PHash = Campo_PHash
        Me.Valor_PHash = Valor_PHash
        Me.UsrCad_PHash = UsrCad_PHash
        Me.DtCad_PHash = DtCad_PHash
        Me.CodPes_PHash = CodPes_PHash
        Me.NumPpt_PHash = NumPpt_PHash
    End Sub
#End Region

#Region "Propriedades"

    Public Overridable Property Cod_PHash() As Integer
        Get
            Return _Cod_PHash
        End Get
        Set(ByVal Value As Integer)
            _Cod_PHash = Value
        End Set
    End Property

    Public Overridable Property TabOrigem_PHash() As String
        Get
            Return _TabOrigem_PHash
        End Get
        Set(ByVal Value As String)
            _TabOrigem_PHash = Value
        End Set
    End Property

    Public Overridable Property Campo_PHash() As String
        Get
            Return _Campo_PHash
        End Get
        Set(ByVal Value As String)
            _Campo_PHash = Value
        End Set
    End Property

    Public Overridable Property Valor_PHash() As String
        Get
            Return _Valor_PHash
        End Get
        Set(ByVal Value As String)
            _Valor_PHash = Value
        End Set
    End Property

    Public Overridable Property UsrCad_PHash() As String
        Get
            Return _UsrCad_PHash
        End Get
        Set(ByVal Value As String)
            _UsrCad_PHash = Value
        End Set
    End Property

    Public Overridable Property DtCad_PHash() As DateTime
        Get
            Return _DtCad_PHash
        End Get
        Set(ByVal Value As DateTime)
            _DtCad_PHash = Value
        End Set
    End Property

    Public Overridable Property CodPes_PHash() As Integer
        Get
            ' Reads .Value, so on a fresh New PesHashInfo() this throws InvalidOperationException;
            ' after CodPes_PHash = 15 it returns 15.
            Return _CodPes_PHash.Value
        End Get
        Set(ByVal Value As Integer)
            _CodPes_PHash = Value
        End Set
    End Property

    Public Overridable Property NumPpt_PHash() As Integer
        Get
            Return _NumPpt_PHash.Value
        End Get
        Set(ByVal Value As Integer)
            _NumPpt_PHash = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Per-instance cache, Nothing until ColumnNames is first called.
    ''' </summary>
    Private _columnNames As _PesHash.PesHashColumnNames
    Public Function ColumnNames() As _PesHash.PesHashColumnNames
        ' Creates the helper only on the first call, so every later call on this instance returns
        ' that same object.
        If (_columnNames Is Nothing) Then
            _columnNames = New _PesHash.PesHashColumnNames()
        End If
        Return _columnNames
    End Function

End Class
