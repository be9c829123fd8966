''' <summary>
''' Carries one ItensPreAcompEntrega record as five properties over Protected fields, on the
''' Talledex.UAU.DAL.Info base, plus a column-name object from ColumnNames. The fields are Protected
''' rather than Private, so derived classes can read and write them directly and bypass any override
''' of the Overridable properties.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class ItensPreAcompEntregaInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variaveis membro"

    Protected _Num_ipae As Integer
    Protected _NumPae_ipae As Integer
    Protected _CodItemProc_ipae As String
    Protected _QtdeProc_ipae As Double
    Protected _ValUnitProc_ipae As Double

#End Region

    ''' <summary>
    ''' Leaves CodItemProc_ipae as Nothing and the numeric fields at zero.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so overrides in a derived class run here; only
    ''' direct writes to the Protected fields skip them.
    ''' </summary>
    Public Sub New(ByVal Num_ipae As Integer, ByVal NumPae_ipae As Integer, ByVal CodItemProc_ipae As String, ByVal QtdeProc_ipae As Double, ByVal ValUnitProc_ipae As Double)
        Me.Num_ipae = Num_ipae
        Me.NumPae_ipae = NumPae_ipae
        Me.CodItemProc_ipae = CodItemProc_ipae
        Me.QtdeProc_ipae = QtdeProc_ipae
        Me.ValUnitProc_ipae = ValUnitProc_ipae
    End Sub

#Region "Propriedades"

    Public Overridable Property Num_ipae() As Integer
        Get
            Return _Num_ipae
        End Get
        Set(ByVal value As Integer)
            _Num_ipae = value
        End Set
    End Property


    Public Overridable Property NumPae_ipae() As Integer
        Get
            Return _NumPae_ipae
        End Get
        Set(ByVal value As Integer)
            _NumPae_ipae = value
        End Set
    End Property


    Public Overridable Property CodItemProc_ipae() As String
        Get
            Return _CodItemProc_ipae
        End Get
        Set(ByVal value As String)
            _CodItemProc_ipae = value
        End Set
    End Property


    Public Overridable Property QtdeProc_ipae() As Double
        Get
            Return _QtdeProc_ipae
        End Get
        Set(ByVal value As Double)
            _QtdeProc_ipae = value
        End Set
    End Property


    Public Overridable Property ValUnitProc_ipae() As Double
        Get
            Return _ValUnitProc_ipae
        End Get
        Set(ByVal value As Double)
            _ValUnitProc_ipae = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Stays Nothing until ColumnNames first runs.
    ''' </summary>
    Private _ColumnNames As _ItensPreAcompEntrega.ItensPreAcompEntregaColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and reuses it afterwards. Because this
    ''' member Shadows the base one, it is reached only through this type.
    ''' </summary>
    Public Shadows Function ColumnNames() As _ItensPreAcompEntrega.ItensPreAcompEntregaColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ItensPreAcompEntrega.ItensPreAcompEntregaColumnNames()
        End If
        Return _ColumnNames
    End Function


End Class
