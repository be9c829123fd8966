' Carries four values, a number, a description, a date and a user string, as a data object derived
' from Info and exposed to COM through an AutoDual class interface. No field is Nullable, so every
' getter returns its type's default when unset. ColumnNames caches one column-names object per
' instance.
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual turns the public members into a generated dual COM interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LotesProducaoInfo
    Inherits Talledex.UAU.DAL.Info


    Public Sub New()
        ' Leaves Num_lotprod at zero, both strings at Nothing and DataCad_lotprod at
        ' Date.MinValue.
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Assigns through the Overridable properties, so derived overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal Num_lotprod As Integer, ByVal Descr_lotprod As String, ByVal DataCad_lotprod As Date, ByVal UsrCad_lotprod As String)
        Me.Num_lotprod = Num_lotprod
        Me.Descr_lotprod = Descr_lotprod
        Me.DataCad_lotprod = DataCad_lotprod
        Me.UsrCad_lotprod = UsrCad_lotprod
    End Sub


    ' Public Properties

    Private _Num_lotprod As Integer
    Public Overridable Property Num_lotprod() As Integer
        Get
            Return Me._Num_lotprod
        End Get
        Set(ByVal value As Integer)
            Me._Num_lotprod = value
        End Set
    End Property

    Private _Descr_lotprod As String
    Public Overridable Property Descr_lotprod() As String
        Get
            Return Me._Descr_lotprod
        End Get
        Set(ByVal value As String)
            Me._Descr_lotprod = value
        End Set
    End Property

    Private _DataCad_lotprod As Date
    Public Overridable Property DataCad_lotprod() As Date
        Get
            Return Me._DataCad_lotprod
        End Get
        Set(ByVal value As Date)
            Me._DataCad_lotprod = value
        End Set
    End Property

    Private _UsrCad_lotprod As String
    Public Overridable Property UsrCad_lotprod() As String
        Get
            Return Me._UsrCad_lotprod
        End Get
        Set(ByVal value As String)
            Me._UsrCad_lotprod = value
        End Set
    End Property


    Private _LotesProducao As _LotesProducao.LotesProducaoColumnNames
    ''' <summary>
    ''' Obtém os nomes das colunas
    ''' </summary>
    Public Function ColumnNames() As _LotesProducao.LotesProducaoColumnNames
        If _LotesProducao Is Nothing Then
            ' The object is created on the first call and reused on later calls on the same
            ' instance.
            _LotesProducao = New _LotesProducao.LotesProducaoColumnNames
        End If

        Return _LotesProducao
    End Function

End Class
