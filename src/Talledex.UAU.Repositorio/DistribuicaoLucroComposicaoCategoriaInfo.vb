' Holds an Integer and a String as overridable properties over private fields, with a column-name
' object that is created on the first ColumnNames call and then reused.
Option Strict On
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroComposicaoCategoriaInfo
    Inherits Info
    
    Private _Iddlc_dlcc As Integer
    Private _CategMovFin_dlcc As String

    ''' <summary>
    ''' Leaves Iddlc_dlcc at 0 and CategMovFin_dlcc at Nothing. Both can be read at once, since
    ''' neither field is Nullable.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(
                ByVal Iddlc_dlcc As Integer,
                ByVal CategMovFin_dlcc As String)
        ' Assigns through the Overridable properties, so any setter overridden in a derived class
        ' runs during construction.
        Me.Iddlc_dlcc = Iddlc_dlcc
        Me.CategMovFin_dlcc = CategMovFin_dlcc
    End Sub
    
    Public Overridable Property Iddlc_dlcc() As Integer
        Get
            Return Me._Iddlc_dlcc
        End Get
        Set(ByVal Value As Integer)
            Me._Iddlc_dlcc = Value
        End Set
    End Property
    
    Public Overridable Property CategMovFin_dlcc() As String
        Get
            Return Me._CategMovFin_dlcc
        End Get
        Set(ByVal Value As String)
            Me._CategMovFin_dlcc = Value
        End Set
    End Property
    
    Private _ColumnNames As _
        _DistribuicaoLucroComposicaoCategoria.DistribuicaoLucroComposicaoCategoriaColumnNames
    ''' <summary>
    ''' Creates the column-name object on the first call and returns that cached instance on each
    ''' later call.
    ''' </summary>
    Public Function ColumnNames() As _
        _DistribuicaoLucroComposicaoCategoria.DistribuicaoLucroComposicaoCategoriaColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _
                _DistribuicaoLucroComposicaoCategoria.DistribuicaoLucroComposicaoCategoriaColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
