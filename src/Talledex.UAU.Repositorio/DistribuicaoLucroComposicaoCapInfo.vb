' Holds an Integer and a String as overridable properties over private fields, with a column-name
' object that is created on the first ColumnNames call and then reused.
Option Strict On
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroComposicaoCapInfo
    Inherits Info
    
    Private _Iddlc_dlccp As Integer
    Private _Cap_dlccp As String

    ''' <summary>
    ''' Leaves Iddlc_dlccp at 0 and Cap_dlccp at Nothing. Neither getter throws, since neither field
    ''' is Nullable.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(
                ByVal Iddlc_dlccp As Integer,
                ByVal Cap_dlccp As String)
        ' Assigns through the Overridable properties, so derived setter overrides run during
        ' construction.
        Me.Iddlc_dlccp = Iddlc_dlccp
        Me.Cap_dlccp = Cap_dlccp
    End Sub
    
    Public Overridable Property Iddlc_dlccp() As Integer
        Get
            Return Me._Iddlc_dlccp
        End Get
        Set(ByVal Value As Integer)
            Me._Iddlc_dlccp = Value
        End Set
    End Property
    
    Public Overridable Property Cap_dlccp() As String
        Get
            Return Me._Cap_dlccp
        End Get
        Set(ByVal Value As String)
            Me._Cap_dlccp = Value
        End Set
    End Property
    
    Private _ColumnNames As _
        _DistribuicaoLucroComposicaoCap.DistribuicaoLucroComposicaoCapColumnNames
    ''' <summary>
    ''' Builds the column-name object once per instance, and every later call returns the same one.
    ''' </summary>
    Public Function ColumnNames() As _
        _DistribuicaoLucroComposicaoCap.DistribuicaoLucroComposicaoCapColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _
                _DistribuicaoLucroComposicaoCap.DistribuicaoLucroComposicaoCapColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
