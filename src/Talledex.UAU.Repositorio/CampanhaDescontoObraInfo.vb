' Holds an Int32 key, an Int16 company value, a string and a creation date and user on a
' Talledex.UAU.DAL.Info subclass exposed through an AutoDual COM interface. Only the date is
' backed by a Nullable field. That makes it the one property that can be unreadable: it throws
' after the parameterless constructor until it is set. ColumnNames returns a lazily built,
' per-instance column-names object.
Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CampanhaDescontoObraInfo
    Inherits Talledex.UAU.DAL.Info

    Private _NumCd_cdo As Int32
    Private _Empresa_cdo As Int16
    Private _Obra_cdo As String
    ''' <summary>
    ''' Nullable, so it is empty until DataCad_cdo is assigned, either by the five-argument
    ''' constructor or by the setter.
    ''' </summary>
    Private _DataCad_cdo As Nullable(Of DateTime)
    Private _UsrCad_cdo As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so derived overrides run here. The DateTime
    ''' argument always leaves _DataCad_cdo with a value.
    ''' </summary>
    Public Sub New(ByVal NumCd_cdo As Int32, ByVal Empresa_cdo As Int16, ByVal Obra_cdo As String, ByVal DataCad_cdo As DateTime, ByVal UsrCad_cdo As String)
        MyBase.New()
        Me.NumCd_cdo = NumCd_cdo
        Me.Empresa_cdo = Empresa_cdo
        Me.Obra_cdo = Obra_cdo
        Me.DataCad_cdo = DataCad_cdo
        Me.UsrCad_cdo = UsrCad_cdo
    End Sub

    Public Overridable Property NumCd_cdo() As Int32
        Get
            Return _NumCd_cdo
        End Get
        Set(ByVal Value As Int32)
            _NumCd_cdo = Value
        End Set
    End Property

    Public Overridable Property Empresa_cdo() As Int16
        Get
            Return _Empresa_cdo
        End Get
        Set(ByVal Value As Int16)
            _Empresa_cdo = Value
        End Set
    End Property

    Public Overridable Property Obra_cdo() As String
        Get
            Return _Obra_cdo
        End Get
        Set(ByVal Value As String)
            _Obra_cdo = Value
        End Set
    End Property

    Public Overridable Property DataCad_cdo() As DateTime
        Get
            ' Reading throws InvalidOperationException while _DataCad_cdo is empty.
            Return _DataCad_cdo.Value
        End Get
        Set
            ' Value is a DateTime, so assigning Nothing stores DateTime.MinValue instead of
            ' clearing the field.
            _DataCad_cdo = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cdo() As String
        Get
            Return _UsrCad_cdo
        End Get
        Set(ByVal Value As String)
            _UsrCad_cdo = Value
        End Set
    End Property

    Private _columnNames As _CampanhaDescontoObra.CampanhaDescontoObraColumnNames
    Public Function ColumnNames() As _CampanhaDescontoObra.CampanhaDescontoObraColumnNames
        ' Built on first call and reused for every later call on this instance.
        If _columnNames Is Nothing Then _columnNames = New _CampanhaDescontoObra.CampanhaDescontoObraColumnNames
        Return _columnNames
    End Function

End Class
