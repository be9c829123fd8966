' Carries one record of five plain-typed fields as a property bag, filled by the full constructor
' or the Overridable setters. No field is Nullable, so a default-constructed instance reads 0 and
' Nothing without error. ColumnNames caches one column-name object per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VincControleNormasInfo
    Inherits Info

#Region " Variables "

    ''' <summary>
    ''' Int64, the only 64-bit field in this class; for example, 3000000000 fits here but would
    ''' overflow an Int32 field such as NumContNorma_vnt or Origem_vnt.
    ''' </summary>
    Private _Num_vnt As System.Int64
    Private _NumContNorma_vnt As System.Int32
    ''' <summary>
    ''' Both code fields are plain strings, with no length or format check here.
    ''' </summary>
    Private _CodComposicoes_vnt As System.String
    Private _CodInsumo_vnt As System.String
    Private _Origem_vnt As System.Int32

#End Region

#Region " Constructors "

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Parameter order matches the field order, with the two String parameters between the Int32
    ''' parameters NumContNorma_vnt and Origem_vnt.
    ''' </summary>
    Public Sub New(
                    ByVal Num_vnt As System.Int64, _
                    ByVal NumContNorma_vnt As System.Int32, _
                    ByVal CodComposicoes_vnt As System.String, _
                    ByVal CodInsumo_vnt As System.String, _
                    ByVal Origem_vnt As System.Int32 _
                    )

        ' Assignment goes through the Overridable properties, so derived overrides run during
        ' construction.
        Me.Num_vnt = Num_vnt
        Me.NumContNorma_vnt = NumContNorma_vnt
        Me.CodComposicoes_vnt = CodComposicoes_vnt
        Me.CodInsumo_vnt = CodInsumo_vnt
        Me.Origem_vnt = Origem_vnt
    End Sub

#End Region

#Region " Public Properties "

    Public Overridable Property Num_vnt() As System.Int64
        Get
            Return _Num_vnt
        End Get
        Set(ByVal Value As System.Int64)
            _Num_vnt = Value
        End Set
    End Property

    Public Overridable Property NumContNorma_vnt() As System.Int32
        Get
            Return _NumContNorma_vnt
        End Get
        Set(ByVal Value As System.Int32)
            _NumContNorma_vnt = Value
        End Set
    End Property

    Public Overridable Property CodComposicoes_vnt() As System.String
        Get
            Return _CodComposicoes_vnt
        End Get
        Set(ByVal Value As System.String)
            _CodComposicoes_vnt = Value
        End Set
    End Property

    Public Overridable Property CodInsumo_vnt() As System.String
        Get
            Return _CodInsumo_vnt
        End Get
        Set(ByVal Value As System.String)
            _CodInsumo_vnt = Value
        End Set
    End Property

    Public Overridable Property Origem_vnt() As System.Int32
        Get
            Return _Origem_vnt
        End Get
        Set(ByVal Value As System.Int32)
            _Origem_vnt = Value
        End Set
    End Property

#End Region

#Region " Column Names "

    Private _ColumnNames As _VincControleNormas.VincControleNormasColumnNames

    ''' <summary>
    ''' The first call creates and stores the column-name object; later calls reuse it.
    ''' </summary>
    Public Function ColumnNames() As _VincControleNormas.VincControleNormasColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _VincControleNormas.VincControleNormasColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
