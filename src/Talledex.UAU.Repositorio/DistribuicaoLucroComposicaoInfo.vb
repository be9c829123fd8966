' Holds one record of nine values as overridable properties over private fields, filled either one
' by one after the empty constructor or all at once through the full constructor. Four of the
' fields are Nullable behind plain-typed properties, so those getters throw until their values are
' set. ColumnNames provides a column-name object built on first use and reused afterwards.
Option Strict On
Option Explicit On

Imports Talledex.UAU.DAL

''' <summary>
''' The AutoDual COM interface follows member order, so adding or reordering public members changes
''' it for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroComposicaoInfo
    Inherits Info
    
    Private _Id_dlc As Integer
    ''' <summary>
    ''' Empty after New(). The Iddl_dlc getter reads .Value, so it throws InvalidOperationException
    ''' until the property has been assigned.
    ''' </summary>
    Private _Iddl_dlc As Nullable(Of Integer)
    Private _TipoValor_dlc As Byte
    Private _Composicao_dlc As Byte
    ''' <summary>
    ''' Same rule: TipoComposicao_dlc throws on read until it has been assigned. A stored 0 reads
    ''' back as 0.
    ''' </summary>
    Private _TipoComposicao_dlc As Nullable(Of Byte)
    Private _Descricao_dlc As String
    ''' <summary>
    ''' EmpresaBanco_dlc and Banco_dlc follow the same rule: each throws on read until it has been
    ''' set.
    ''' </summary>
    Private _EmpresaBanco_dlc As Nullable(Of Short)
    Private _Banco_dlc As Nullable(Of Short)
    Private _Conta_dlc As String

    ''' <summary>
    ''' Leaves the four Nullable fields empty, while the other fields read as 0 or Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every parameter is non-nullable, so all four Nullable fields are filled. EmpresaBanco_dlc
    ''' and Banco_dlc are adjacent Short parameters, so swapping them still compiles.
    ''' </summary>
    Public Sub New(
                ByVal Id_dlc As Integer,
                ByVal Iddl_dlc As Integer,
                ByVal TipoValor_dlc As Byte,
                ByVal Composicao_dlc As Byte,
                ByVal TipoComposicao_dlc As Byte,
                ByVal Descricao_dlc As String,
                ByVal EmpresaBanco_dlc As Short,
                ByVal Banco_dlc As Short,
                ByVal Conta_dlc As String)
        ' Assigns through the Overridable properties, so derived setter overrides run during
        ' construction.
        Me.Id_dlc = Id_dlc
        Me.Iddl_dlc = Iddl_dlc
        Me.TipoValor_dlc = TipoValor_dlc
        Me.Composicao_dlc = Composicao_dlc
        Me.TipoComposicao_dlc = TipoComposicao_dlc
        Me.Descricao_dlc = Descricao_dlc
        Me.EmpresaBanco_dlc = EmpresaBanco_dlc
        Me.Banco_dlc = Banco_dlc
        Me.Conta_dlc = Conta_dlc
    End Sub
    
    Public Overridable Property Id_dlc() As Integer
        Get
            Return Me._Id_dlc
        End Get
        Set(ByVal Value As Integer)
            Me._Id_dlc = Value
        End Set
    End Property
    
    Public Overridable Property Iddl_dlc() As Integer
        Get
            Return Me._Iddl_dlc.Value
        End Get
        Set(ByVal Value As Integer)
            ' Always stores a value, so the field cannot be emptied again through this property.
            Me._Iddl_dlc = Value
        End Set
    End Property
    
    Public Overridable Property TipoValor_dlc() As Byte
        Get
            Return Me._TipoValor_dlc
        End Get
        Set(ByVal Value As Byte)
            Me._TipoValor_dlc = Value
        End Set
    End Property
    
    Public Overridable Property Composicao_dlc() As Byte
        Get
            Return Me._Composicao_dlc
        End Get
        Set(ByVal Value As Byte)
            Me._Composicao_dlc = Value
        End Set
    End Property
    
    Public Overridable Property TipoComposicao_dlc() As Byte
        Get
            Return Me._TipoComposicao_dlc.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoComposicao_dlc = Value
        End Set
    End Property
    
    Public Overridable Property Descricao_dlc() As String
        Get
            Return Me._Descricao_dlc
        End Get
        Set(ByVal Value As String)
            Me._Descricao_dlc = Value
        End Set
    End Property
    
    Public Overridable Property EmpresaBanco_dlc() As Short
        Get
            Return Me._EmpresaBanco_dlc.Value
        End Get
        Set(ByVal Value As Short)
            Me._EmpresaBanco_dlc = Value
        End Set
    End Property
    
    Public Overridable Property Banco_dlc() As Short
        Get
            Return Me._Banco_dlc.Value
        End Get
        Set(ByVal Value As Short)
            Me._Banco_dlc = Value
        End Set
    End Property
    
    Public Overridable Property Conta_dlc() As String
        Get
            Return Me._Conta_dlc
        End Get
        Set(ByVal Value As String)
            Me._Conta_dlc = Value
        End Set
    End Property
    
    Private _ColumnNames As _
        _DistribuicaoLucroComposicao.DistribuicaoLucroComposicaoColumnNames
    ''' <summary>
    ''' Creates the column-name object on the first call and hands back the cached one on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNames() As _
        _DistribuicaoLucroComposicao.DistribuicaoLucroComposicaoColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _
                _DistribuicaoLucroComposicao.DistribuicaoLucroComposicaoColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
