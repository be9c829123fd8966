' Carries one record with the same fields as VendasSeguroInfo plus NumVhist_vsegh, as a property
' bag filled by the full constructor or the Overridable setters. No field is Nullable, so after
' the parameterless constructor every property reads without error: integers as 0, PorTaxa_vsegh
' as False, DataCad_vsegh as DateTime.MinValue and the strings as Nothing. ColumnNames caches one
' column-name object per instance, created on its first call.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members to COM through a generated dual interface, so changing the
''' public member list changes what early-bound COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendasSeguroHistInfo
    Inherits Info

#Region " Variables "

    Private _Empresa_vsegh As System.Int16
    Private _Obra_vsegh As System.String
    ''' <summary>
    ''' NumVend_vsegh and NumVhist_vsegh are both Int32 and sit next to each other in the
    ''' constructor, so passing them in swapped order compiles and stores each value in the other's
    ''' field.
    ''' </summary>
    Private _NumVend_vsegh As System.Int32
    Private _NumVhist_vsegh As System.Int32
    ''' <summary>
    ''' Byte, so only 0 to 255 fit; a larger integer throws OverflowException at the conversion.
    ''' </summary>
    Private _Tipo_vsegh As System.Byte
    Private _PorTaxa_vsegh As System.Boolean
    Private _Valor_vsegh As System.Double
    Private _UsrCad_vsegh As System.String
    Private _DataCad_vsegh As System.DateTime
    Private _Cap_vsegh As System.String

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Leaves every field at its type default; nothing is set or checked.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(
                    ByVal Empresa_vsegh As System.Int16, _
                    ByVal Obra_vsegh As System.String, _
                    ByVal NumVend_vsegh As System.Int32, _
                    ByVal NumVhist_vsegh As System.Int32, _
                    ByVal Tipo_vsegh As System.Byte, _
                    ByVal PorTaxa_vsegh As System.Boolean, _
                    ByVal Valor_vsegh As System.Double, _
                    ByVal UsrCad_vsegh As System.String, _
                    ByVal DataCad_vsegh As System.DateTime, _
                    ByVal Cap_vsegh As System.String _
                    )

        ' Goes through the Overridable properties, so a derived class's setter overrides run
        ' during construction, before the derived constructor body.
        Me.Empresa_vsegh = Empresa_vsegh
        Me.Obra_vsegh = Obra_vsegh
        Me.NumVend_vsegh = NumVend_vsegh
        Me.NumVhist_vsegh = NumVhist_vsegh
        Me.Tipo_vsegh = Tipo_vsegh
        Me.PorTaxa_vsegh = PorTaxa_vsegh
        Me.Valor_vsegh = Valor_vsegh
        Me.UsrCad_vsegh = UsrCad_vsegh
        Me.DataCad_vsegh = DataCad_vsegh
        Me.Cap_vsegh = Cap_vsegh
    End Sub

#End Region

#Region " Public Properties "

    Public Overridable Property Empresa_vsegh() As System.Int16
        Get
            Return _Empresa_vsegh
        End Get
        Set(ByVal Value As System.Int16)
            _Empresa_vsegh = Value
        End Set
    End Property

    Public Overridable Property Obra_vsegh() As System.String
        Get
            Return _Obra_vsegh
        End Get
        Set(ByVal Value As System.String)
            _Obra_vsegh = Value
        End Set
    End Property

    Public Overridable Property NumVend_vsegh() As System.Int32
        Get
            Return _NumVend_vsegh
        End Get
        Set(ByVal Value As System.Int32)
            _NumVend_vsegh = Value
        End Set
    End Property

    Public Overridable Property NumVhist_vsegh() As System.Int32
        Get
            Return _NumVhist_vsegh
        End Get
        Set(ByVal Value As System.Int32)
            _NumVhist_vsegh = Value
        End Set
    End Property

    Public Overridable Property Tipo_vsegh() As System.Byte
        Get
            Return _Tipo_vsegh
        End Get
        Set(ByVal Value As System.Byte)
            _Tipo_vsegh = Value
        End Set
    End Property

    Public Overridable Property PorTaxa_vsegh() As System.Boolean
        Get
            Return _PorTaxa_vsegh
        End Get
        Set(ByVal Value As System.Boolean)
            _PorTaxa_vsegh = Value
        End Set
    End Property

    Public Overridable Property Valor_vsegh() As System.Double
        Get
            Return _Valor_vsegh
        End Get
        Set(ByVal Value As System.Double)
            _Valor_vsegh = Value
        End Set
    End Property

    Public Overridable Property UsrCad_vsegh() As System.String
        Get
            Return _UsrCad_vsegh
        End Get
        Set(ByVal Value As System.String)
            _UsrCad_vsegh = Value
        End Set
    End Property

    Public Overridable Property DataCad_vsegh() As System.DateTime
        Get
            Return _DataCad_vsegh
        End Get
        Set(ByVal Value As System.DateTime)
            _DataCad_vsegh = Value
        End Set
    End Property

    Public Overridable Property Cap_vsegh() As System.String
        Get
            Return _Cap_vsegh
        End Get
        Set(ByVal Value As System.String)
            _Cap_vsegh = Value
        End Set
    End Property

#End Region

#Region " Column Names "

    Private _ColumnNames As _VendasSeguroHist.VendasSeguroHistColumnNames

    ''' <summary>
    ''' The first call creates the column-name object and stores it in _ColumnNames; later calls
    ''' return that same object.
    ''' </summary>
    Public Function ColumnNames() As _VendasSeguroHist.VendasSeguroHistColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _VendasSeguroHist.VendasSeguroHistColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
