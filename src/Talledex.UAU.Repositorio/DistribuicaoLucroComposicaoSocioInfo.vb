' Holds five values as overridable properties over private fields, set either one by one after the
' empty constructor or together through the full constructor. Two fields are Nullable behind
' plain-typed properties, so their getters throw until a value is assigned. ColumnNames supplies a
' column-name object built on first use and reused afterwards.
Option Strict On
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroComposicaoSocioInfo
    Inherits Info
    
    Private _Id_dlcs As Integer
    Private _Iddlc_dlcs As Integer
    ''' <summary>
    ''' Empty after New(). The EmpresaSocio_dlcs getter reads .Value, so it throws
    ''' InvalidOperationException until it is set.
    ''' </summary>
    Private _EmpresaSocio_dlcs As Nullable(Of Short)
    ''' <summary>
    ''' Same rule: CodPesSocio_dlcs throws on read until it has been assigned.
    ''' </summary>
    Private _CodPesSocio_dlcs As Nullable(Of Integer)
    ''' <summary>
    ''' Not Nullable, so after New() it reads as 0.0 rather than throwing.
    ''' </summary>
    Private _PercentualSocio_dlcs As Double

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Fills both Nullable fields, so no getter throws on a record built here.
    ''' </summary>
    Public Sub New(
                ByVal Id_dlcs As Integer,
                ByVal Iddlc_dlcs As Integer,
                ByVal EmpresaSocio_dlcs As Short,
                ByVal CodPesSocio_dlcs As Integer,
                ByVal PercentualSocio_dlcs As Double)
        ' Assigns through the Overridable properties, so derived setter overrides run during
        ' construction.
        Me.Id_dlcs = Id_dlcs
        Me.Iddlc_dlcs = Iddlc_dlcs
        Me.EmpresaSocio_dlcs = EmpresaSocio_dlcs
        Me.CodPesSocio_dlcs = CodPesSocio_dlcs
        Me.PercentualSocio_dlcs = PercentualSocio_dlcs
    End Sub
    
    Public Overridable Property Id_dlcs() As Integer
        Get
            Return Me._Id_dlcs
        End Get
        Set(ByVal Value As Integer)
            Me._Id_dlcs = Value
        End Set
    End Property
    
    Public Overridable Property Iddlc_dlcs() As Integer
        Get
            Return Me._Iddlc_dlcs
        End Get
        Set(ByVal Value As Integer)
            Me._Iddlc_dlcs = Value
        End Set
    End Property
    
    Public Overridable Property EmpresaSocio_dlcs() As Short
        Get
            Return Me._EmpresaSocio_dlcs.Value
        End Get
        Set(ByVal Value As Short)
            ' Always stores a value, so the field cannot be returned to empty through this
            ' property.
            Me._EmpresaSocio_dlcs = Value
        End Set
    End Property
    
    Public Overridable Property CodPesSocio_dlcs() As Integer
        Get
            Return Me._CodPesSocio_dlcs.Value
        End Get
        Set(ByVal Value As Integer)
            Me._CodPesSocio_dlcs = Value
        End Set
    End Property
    
    Public Overridable Property PercentualSocio_dlcs() As Double
        Get
            Return Me._PercentualSocio_dlcs
        End Get
        Set(ByVal Value As Double)
            Me._PercentualSocio_dlcs = Value
        End Set
    End Property
    
    Private _ColumnNames As _
        _DistribuicaoLucroComposicaoSocio.DistribuicaoLucroComposicaoSocioColumnNames
    ''' <summary>
    ''' Builds the column-name object on the first call and returns the cached one afterwards.
    ''' </summary>
    Public Function ColumnNames() As _
        _DistribuicaoLucroComposicaoSocio.DistribuicaoLucroComposicaoSocioColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _
                _DistribuicaoLucroComposicaoSocio.DistribuicaoLucroComposicaoSocioColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
