' Holds one record of nine values as overridable properties over private fields. It is filled
' either property by property after the empty constructor or all at once through the full
' constructor. Only the DataAprov_dlg field is Nullable, so among the four date properties it
' alone throws when read before being set, while the others read as DateTime.MinValue. ColumnNames
' provides a column-name object that is created on first use and kept for the instance.
Option Strict On
Option Explicit On

Imports Talledex.UAU.DAL

''' <summary>
''' The AutoDual COM interface follows the order of the public members, so reordering them changes
''' what existing COM clients are bound to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroGeradaInfo
    Inherits Info
    
    Private _Id_dlg As Integer
    Private _Iddl_dlg As Integer
    Private _UsrCad_dlg As String
    ''' <summary>
    ''' Not Nullable, so after New() this reads as DateTime.MinValue. The same holds for
    ''' DataDistribuicao_dlg, DataInicioApuracao_dlg and DataFinalApurcao_dlg.
    ''' </summary>
    Private _DataCad_dlg As DateTime
    Private _UsrAprov_dlg As String
    ''' <summary>
    ''' Empty after New(). The DataAprov_dlg getter reads .Value, so it throws
    ''' InvalidOperationException until a date has been assigned.
    ''' </summary>
    Private _DataAprov_dlg As Nullable(Of DateTime)
    Private _DataDistribuicao_dlg As DateTime
    Private _DataInicioApuracao_dlg As DateTime
    Private _DataFinalApurcao_dlg As DateTime

    ''' <summary>
    ''' Leaves DataAprov_dlg unreadable until it is set, while the other properties return their
    ''' type defaults.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Fills every field, including DataAprov_dlg, so no getter throws on a record built here. The
    ''' last four parameters and DataCad_dlg are all DateTime, so a swapped pair still compiles,
    ''' which named arguments avoid.
    ''' </summary>
    Public Sub New(
                ByVal Id_dlg As Integer,
                ByVal Iddl_dlg As Integer,
                ByVal UsrCad_dlg As String,
                ByVal DataCad_dlg As DateTime,
                ByVal UsrAprov_dlg As String,
                ByVal DataAprov_dlg As DateTime,
                ByVal DataDistribuicao_dlg As DateTime,
                ByVal DataInicioApuracao_dlg As DateTime,
                ByVal DataFinalApurcao_dlg As DateTime)
        ' Assigns through the Overridable properties, so any setter overridden in a derived class
        ' runs during construction.
        Me.Id_dlg = Id_dlg
        Me.Iddl_dlg = Iddl_dlg
        Me.UsrCad_dlg = UsrCad_dlg
        Me.DataCad_dlg = DataCad_dlg
        Me.UsrAprov_dlg = UsrAprov_dlg
        Me.DataAprov_dlg = DataAprov_dlg
        Me.DataDistribuicao_dlg = DataDistribuicao_dlg
        Me.DataInicioApuracao_dlg = DataInicioApuracao_dlg
        Me.DataFinalApurcao_dlg = DataFinalApurcao_dlg
    End Sub
    
    Public Overridable Property Id_dlg() As Integer
        Get
            Return Me._Id_dlg
        End Get
        Set(ByVal Value As Integer)
            Me._Id_dlg = Value
        End Set
    End Property
    
    Public Overridable Property Iddl_dlg() As Integer
        Get
            Return Me._Iddl_dlg
        End Get
        Set(ByVal Value As Integer)
            Me._Iddl_dlg = Value
        End Set
    End Property
    
    Public Overridable Property UsrCad_dlg() As String
        Get
            Return Me._UsrCad_dlg
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_dlg = Value
        End Set
    End Property
    
    Public Overridable Property DataCad_dlg() As DateTime
        Get
            Return Me._DataCad_dlg
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_dlg = Value
        End Set
    End Property
    
    Public Overridable Property UsrAprov_dlg() As String
        Get
            Return Me._UsrAprov_dlg
        End Get
        Set(ByVal Value As String)
            Me._UsrAprov_dlg = Value
        End Set
    End Property
    
    Public Overridable Property DataAprov_dlg() As DateTime
        Get
            ' Reads .Value, so it throws while the field is empty, unlike the other date getters.
            Return Me._DataAprov_dlg.Value
        End Get
        Set(ByVal Value As DateTime)
            ' The implicit widening from DateTime fills the field, and this setter offers no way
            ' to empty it again.
            Me._DataAprov_dlg = Value
        End Set
    End Property
    
    Public Overridable Property DataDistribuicao_dlg() As DateTime
        Get
            Return Me._DataDistribuicao_dlg
        End Get
        Set(ByVal Value As DateTime)
            Me._DataDistribuicao_dlg = Value
        End Set
    End Property
    
    Public Overridable Property DataInicioApuracao_dlg() As DateTime
        Get
            Return Me._DataInicioApuracao_dlg
        End Get
        Set(ByVal Value As DateTime)
            Me._DataInicioApuracao_dlg = Value
        End Set
    End Property
    
    Public Overridable Property DataFinalApurcao_dlg() As DateTime
        Get
            Return Me._DataFinalApurcao_dlg
        End Get
        Set(ByVal Value As DateTime)
            Me._DataFinalApurcao_dlg = Value
        End Set
    End Property
    
    Private _ColumnNames As _
        _DistribuicaoLucroGerada.DistribuicaoLucroGeradaColumnNames
    ''' <summary>
    ''' Creates the column-name object on the first call and returns that cached instance on each
    ''' later call.
    ''' </summary>
    Public Function ColumnNames() As _
        _DistribuicaoLucroGerada.DistribuicaoLucroGeradaColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _
                _DistribuicaoLucroGerada.DistribuicaoLucroGeradaColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
