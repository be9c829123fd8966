' Holds one row of nine typed values as a data object derived from UAU.DAL.Info, each in a
' protected field behind an overridable property. An instance is filled property by property after
' New() or through the nine-argument constructor. None of the fields is nullable, so a
' default-constructed instance reads 0 for numbers and Nothing for the two strings. ColumnNames
' returns a column-name object built on first use and cached per instance.
Imports System
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual generates a dual COM class interface from these public members, so changing them
''' changes that interface for early-bound clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParcelasCampanhaDevolvidasInfo
    Inherits UAU.DAL.Info

    ''' <summary>
    ''' ID_pcd and NumCd_pcd are Int64, while the other numbers are Int32 or Int16. Copying either
    ''' into an Int32 overflows above 2,147,483,647.
    ''' </summary>
    Protected _ID_pcd As Int64
    Protected _Empresa_pcd As Int16
    Protected _Obra_pcd As String
    Protected _NumVend_pcd As Int32
    Protected _NumParc_pcd As Int32
    Protected _NumParcGer_pcd As Int32
    Protected _Tipo_pcd As String
    Protected _NumCd_pcd As Int64
    Protected _Grupo_pcd As Int32

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the overridable properties, so a subclass setter override runs during this
    ''' constructor. No argument is checked; empty strings and zeros are stored as given.
    ''' </summary>
    Public Sub New(ByVal ID_pcd As Int64,
                   ByVal Empresa_pcd As Int16,
                   ByVal Obra_pcd As String,
                   ByVal NumVend_pcd As Int32,
                   ByVal NumParc_pcd As Int32,
                   ByVal NumParcGer_pcd As Int32,
                   ByVal Tipo_pcd As String,
                   ByVal NumCd_pcd As Int64,
                   ByVal Grupo_pcd As Int32)

        Me.ID_pcd = ID_pcd
        Me.Empresa_pcd = Empresa_pcd
        Me.Obra_pcd = Obra_pcd
        Me.NumVend_pcd = NumVend_pcd
        Me.NumParc_pcd = NumParc_pcd
        Me.NumParcGer_pcd = NumParcGer_pcd
        Me.Tipo_pcd = Tipo_pcd
        Me.NumCd_pcd = NumCd_pcd
        Me.Grupo_pcd = Grupo_pcd
    End Sub

    Public Overridable Property ID_pcd As Int64
        Get
            Return _ID_pcd
        End Get
        Set(ByVal Value As Int64)
            _ID_pcd = Value
        End Set
    End Property

    Public Overridable Property Empresa_pcd As Int16
        Get
            Return _Empresa_pcd
        End Get
        Set(ByVal Value As Int16)
            _Empresa_pcd = Value
        End Set
    End Property

    Public Overridable Property Obra_pcd As String
        Get
            Return _Obra_pcd
        End Get
        Set(ByVal Value As String)
            _Obra_pcd = Value
        End Set
    End Property

    Public Overridable Property NumVend_pcd As Int32
        Get
            Return _NumVend_pcd
        End Get
        Set(ByVal Value As Int32)
            _NumVend_pcd = Value
        End Set
    End Property

    Public Overridable Property NumParc_pcd As Int32
        Get
            Return _NumParc_pcd
        End Get
        Set(ByVal Value As Int32)
            _NumParc_pcd = Value
        End Set
    End Property

    Public Overridable Property NumParcGer_pcd As Int32
        Get
            Return _NumParcGer_pcd
        End Get
        Set(ByVal Value As Int32)
            _NumParcGer_pcd = Value
        End Set
    End Property

    Public Overridable Property Tipo_pcd As String
        Get
            Return _Tipo_pcd
        End Get
        Set(ByVal Value As String)
            _Tipo_pcd = Value
        End Set
    End Property

    Public Overridable Property NumCd_pcd As Int64
        Get
            Return _NumCd_pcd
        End Get
        Set(ByVal Value As Int64)
            _NumCd_pcd = Value
        End Set
    End Property

    Public Overridable Property Grupo_pcd As Int32
        Get
            Return _Grupo_pcd
        End Get
        Set(ByVal Value As Int32)
            _Grupo_pcd = Value
        End Set
    End Property

    Private _ColumnNames As _ParcelasCampanhaDevolvidas.ParcelasCampanhaDevolvidasColumnNames

    Public Function ColumnNames() As _ParcelasCampanhaDevolvidas.ParcelasCampanhaDevolvidasColumnNames

        ' Created on the first call and then returned unchanged by every later call on this
        ' instance.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ParcelasCampanhaDevolvidas.ParcelasCampanhaDevolvidasColumnNames
        End If

        Return _ColumnNames
    End Function
End Class
