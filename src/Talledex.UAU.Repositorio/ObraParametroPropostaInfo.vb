' Holds six values of one ObraParametroProposta record in a mutable object on the DAL Info base
' class. PorcRec_opp and DataCad_opp sit in Nullable fields behind non-nullable properties, so
' both are empty until assigned and fail if read before that. ColumnNames lazily creates and
' caches the column-names object.
#Region " ObraParametroPropostaInfo "
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ObraParametroPropostaInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Nothing until ColumnNames creates it.
    ''' </summary>
    Private _columnNames As _ObraParametroProposta.ObraParametroPropostaColumnNames

#Region " Construtores "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' After this constructor both Nullable fields hold values. For example, passing 2.5 for
    ''' PorcRec_opp makes it read back 2.5, and DataCad_opp reads the given date.
    ''' </summary>
    Public Sub New(ByVal Empresa_opp As Int16, ByVal Obra_opp As String, ByVal Dias_opp As Int16, ByVal PorcRec_opp As Double, ByVal UsrCad_opp As String, ByVal DataCad_opp As DateTime)
        Me.Empresa_opp = Empresa_opp
        Me.Obra_opp = Obra_opp
        Me.Dias_opp = Dias_opp
        Me.PorcRec_opp = PorcRec_opp
        Me.UsrCad_opp = UsrCad_opp
        Me.DataCad_opp = DataCad_opp
    End Sub
#End Region

#Region " Propriedades "
    Private _Empresa_opp As Int16
    Public Overridable Property Empresa_opp() As Int16
        Get
            Return _Empresa_opp
        End Get
        Set(ByVal Value As Int16)
            _Empresa_opp = Value
        End Set
    End Property
    Private _Obra_opp As String
    Public Overridable Property Obra_opp() As String
        Get
            Return _Obra_opp
        End Get
        Set(ByVal Value As String)
            _Obra_opp = Value
        End Set
    End Property
    Private _Dias_opp As Int16
    Public Overridable Property Dias_opp() As Int16
        Get
            Return _Dias_opp
        End Get
        Set(ByVal Value As Int16)
            _Dias_opp = Value
        End Set
    End Property
    ''' <summary>
    ''' Reading PorcRec_opp before any assignment fails when the empty Nullable is converted to
    ''' Double; it does not return 0.
    ''' </summary>
    Private _PorcRec_opp As Nullable(Of Double)
    Public Overridable Property PorcRec_opp() As Double
        Get
            Return _PorcRec_opp
        End Get
        Set(ByVal Value As Double)
            _PorcRec_opp = Value
        End Set
    End Property
    Private _UsrCad_opp As String
    Public Overridable Property UsrCad_opp() As String
        Get
            Return _UsrCad_opp
        End Get
        Set(ByVal Value As String)
            _UsrCad_opp = Value
        End Set
    End Property
    ''' <summary>
    ''' Follows the same empty-until-set rule. Unlike the DataCad fields of the other Info classes,
    ''' a fresh object here cannot report DateTime.MinValue, because the read fails instead.
    ''' </summary>
    Private _DataCad_opp As Nullable(Of DateTime)
    Public Overridable Property DataCad_opp() As DateTime
        Get
            Return _DataCad_opp
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_opp = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Lazily built on first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNames() As _ObraParametroProposta.ObraParametroPropostaColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ObraParametroProposta.ObraParametroPropostaColumnNames
        End If
        Return _columnNames
    End Function

End Class
#End Region
