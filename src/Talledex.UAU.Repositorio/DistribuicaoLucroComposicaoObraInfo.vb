' Holds three values, an Integer, a Short and a String, as overridable properties over private
' fields. None of the fields is Nullable, so every getter returns a plain value even right after
' the empty constructor. ColumnNames builds its column-name object once per instance and then
' reuses it.
Option Strict On
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroComposicaoObraInfo
    Inherits Info
    
    Private _Iddlc_dlco As Integer
    Private _Empresa_dlco As Short
    Private _Obra_dlco As String

    ''' <summary>
    ''' Leaves Iddlc_dlco and Empresa_dlco at 0 and Obra_dlco at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(
                ByVal Iddlc_dlco As Integer,
                ByVal Empresa_dlco As Short,
                ByVal Obra_dlco As String)
        ' Assigns through the Overridable properties, so any setter overridden in a derived class
        ' runs here, before the derived constructor body.
        Me.Iddlc_dlco = Iddlc_dlco
        Me.Empresa_dlco = Empresa_dlco
        Me.Obra_dlco = Obra_dlco
    End Sub
    
    Public Overridable Property Iddlc_dlco() As Integer
        Get
            Return Me._Iddlc_dlco
        End Get
        Set(ByVal Value As Integer)
            Me._Iddlc_dlco = Value
        End Set
    End Property
    
    Public Overridable Property Empresa_dlco() As Short
        Get
            Return Me._Empresa_dlco
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_dlco = Value
        End Set
    End Property
    
    Public Overridable Property Obra_dlco() As String
        Get
            Return Me._Obra_dlco
        End Get
        Set(ByVal Value As String)
            Me._Obra_dlco = Value
        End Set
    End Property
    
    Private _ColumnNames As _
        _DistribuicaoLucroComposicaoObra.DistribuicaoLucroComposicaoObraColumnNames
    ''' <summary>
    ''' Creates the column-name object on the first call, and each later call returns that same
    ''' object.
    ''' </summary>
    Public Function ColumnNames() As _
        _DistribuicaoLucroComposicaoObra.DistribuicaoLucroComposicaoObraColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _
                _DistribuicaoLucroComposicaoObra.DistribuicaoLucroComposicaoObraColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
