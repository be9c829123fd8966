' Carries one record that holds two keys of identical shape, EmpresaLink/ObraLink/NumVendLink and
' Empresa/Obra/NumVend, each made of an Int16, a String and an Int32, plus UsrCad_vvc and
' DataCad_vvc. Values enter through the full constructor or the Overridable setters. Nothing
' checks that the two keys differ or that either one is filled. ColumnNames caches one column-name
' object per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual generates a COM dual interface from the public members, so adding or reordering them
''' changes what early-bound COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendasVinculoInfo
    Inherits Info

#Region " Variables "

    ''' <summary>
    ''' First of the two key triples; the Link fields come first both here and in the constructor.
    ''' </summary>
    Private _EmpresaLink_vvc As System.Int16
    Private _ObraLink_vvc As System.String
    Private _NumVendLink_vvc As System.Int32
    ''' <summary>
    ''' The second triple has the same types as the first, so swapping the two groups in a
    ''' constructor call compiles and silently exchanges the keys; for example, (1,"A",10,2,"B",20)
    ''' and (2,"B",20,1,"A",10) both build without error.
    ''' </summary>
    Private _Empresa_vvc As System.Int16
    Private _Obra_vvc As System.String
    Private _NumVend_vvc As System.Int32
    Private _UsrCad_vvc As System.String
    Private _DataCad_vvc As System.DateTime

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Leaves both keys at 0, Nothing and 0, and DataCad_vvc at DateTime.MinValue.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(
                    ByVal EmpresaLink_vvc As System.Int16, _
                    ByVal ObraLink_vvc As System.String, _
                    ByVal NumVendLink_vvc As System.Int32, _
                    ByVal Empresa_vvc As System.Int16, _
                    ByVal Obra_vvc As System.String, _
                    ByVal NumVend_vvc As System.Int32, _
                    ByVal UsrCad_vvc As System.String, _
                    ByVal DataCad_vvc As System.DateTime _
                    )

        ' Assigns through the Overridable properties, so derived overrides run during
        ' construction.
        Me.EmpresaLink_vvc = EmpresaLink_vvc
        Me.ObraLink_vvc = ObraLink_vvc
        Me.NumVendLink_vvc = NumVendLink_vvc
        Me.Empresa_vvc = Empresa_vvc
        Me.Obra_vvc = Obra_vvc
        Me.NumVend_vvc = NumVend_vvc
        Me.UsrCad_vvc = UsrCad_vvc
        Me.DataCad_vvc = DataCad_vvc
    End Sub

#End Region

#Region " Public Properties "

    Public Overridable Property EmpresaLink_vvc() As System.Int16
        Get
            Return _EmpresaLink_vvc
        End Get
        Set(ByVal Value As System.Int16)
            _EmpresaLink_vvc = Value
        End Set
    End Property

    Public Overridable Property ObraLink_vvc() As System.String
        Get
            Return _ObraLink_vvc
        End Get
        Set(ByVal Value As System.String)
            _ObraLink_vvc = Value
        End Set
    End Property

    Public Overridable Property NumVendLink_vvc() As System.Int32
        Get
            Return _NumVendLink_vvc
        End Get
        Set(ByVal Value As System.Int32)
            _NumVendLink_vvc = Value
        End Set
    End Property

    Public Overridable Property Empresa_vvc() As System.Int16
        Get
            Return _Empresa_vvc
        End Get
        Set(ByVal Value As System.Int16)
            _Empresa_vvc = Value
        End Set
    End Property

    Public Overridable Property Obra_vvc() As System.String
        Get
            Return _Obra_vvc
        End Get
        Set(ByVal Value As System.String)
            _Obra_vvc = Value
        End Set
    End Property

    Public Overridable Property NumVend_vvc() As System.Int32
        Get
            Return _NumVend_vvc
        End Get
        Set(ByVal Value As System.Int32)
            _NumVend_vvc = Value
        End Set
    End Property

    Public Overridable Property UsrCad_vvc() As System.String
        Get
            Return _UsrCad_vvc
        End Get
        Set(ByVal Value As System.String)
            _UsrCad_vvc = Value
        End Set
    End Property

    Public Overridable Property DataCad_vvc() As System.DateTime
        Get
            Return _DataCad_vvc
        End Get
        Set(ByVal Value As System.DateTime)
            _DataCad_vvc = Value
        End Set
    End Property

#End Region

#Region " Column Names "

    Private _ColumnNames As _VendasVinculo.VendasVinculoColumnNames

    ''' <summary>
    ''' Builds the column-name object on the first call only, then keeps returning it.
    ''' </summary>
    Public Function ColumnNames() As _VendasVinculo.VendasVinculoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _VendasVinculo.VendasVinculoColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
