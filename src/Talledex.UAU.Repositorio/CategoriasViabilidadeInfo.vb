' Holds one row of viability-category data, with twelve columns exposed as overridable properties
' over private fields. Porc_cviab, DataCad_cviab, DataAlt_cviab and Anexos_cviab are nullable
' while their properties use plain types, so reading any of them before assignment throws. The
' remaining columns return their type defaults on an empty object, including Tipo_cviab, which is
' a plain Byte. The twelve-argument constructor fills everything through the setters. ColumnNames
' lazily provides a per-instance column-names object from the DAL namespace.
Imports Talledex.UAU.DAL


''' <summary>
''' The trailing underscore is an explicit line continuation joining the attribute to the class
''' line, where the other files here rely on implicit continuation. Removing it without that support
''' would detach the attribute.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CategoriasViabilidadeInfo
    Inherits Info
    Private _CodCatViab_cviab As String
    Private _Desc_cviab As String
    Private _Custo_cviab As String
    ''' <summary>
    ''' Plain Byte, unlike Tipo in CategSetInfo, so it reads 0 when unset instead of throwing.
    ''' </summary>
    Private _Tipo_cviab As Byte
    ''' <summary>
    ''' Nullable Double. Its getter throws when no value was stored rather than returning 0.0.
    ''' </summary>
    Private _Porc_cviab As System.Nullable(Of Double)
    Private _UsrCad_cviab As String
    Private _DataCad_cviab As System.Nullable(Of Date)
    Private _UsrAlt_cviab As String
    ''' <summary>
    ''' Both the creation and alteration dates are nullable, so an object that was never altered can
    ''' only have DataAlt_cviab read after something assigns it.
    ''' </summary>
    Private _DataAlt_cviab As System.Nullable(Of Date)
    Private _Anexos_cviab As System.Nullable(Of Byte)
    Private _VGV_cviab As Boolean
    Private _AtInat_cviab As Boolean

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Every value is a plain type or a string and goes through an overridable setter, so this
    ''' constructor leaves all four nullable fields populated and runs any derived overrides.
    ''' </summary>
    Public Sub New(ByVal CodCatViab_cviab As String, ByVal Desc_cviab As String, ByVal Custo_cviab As String, ByVal Tipo_cviab As Byte, ByVal Porc_cviab As Double, ByVal UsrCad_cviab As String, ByVal DataCad_cviab As Date, ByVal UsrAlt_cviab As String, ByVal DataAlt_cviab As Date, ByVal Anexos_cviab As Byte, ByVal VGV_cviab As Boolean, ByVal AtInat_cviab As Boolean)
        Me.CodCatViab_cviab = CodCatViab_cviab
        Me.Desc_cviab = Desc_cviab
        Me.Custo_cviab = Custo_cviab
        Me.Tipo_cviab = Tipo_cviab
        Me.Porc_cviab = Porc_cviab
        Me.UsrCad_cviab = UsrCad_cviab
        Me.DataCad_cviab = DataCad_cviab
        Me.UsrAlt_cviab = UsrAlt_cviab
        Me.DataAlt_cviab = DataAlt_cviab
        Me.Anexos_cviab = Anexos_cviab
        Me.VGV_cviab = VGV_cviab
        Me.AtInat_cviab = AtInat_cviab
    End Sub

    Public Overridable Property CodCatViab_cviab() As String
        Get
            Return Me._CodCatViab_cviab
        End Get
        Set
            Me._CodCatViab_cviab = Value
        End Set
    End Property

    Public Overridable Property Desc_cviab() As String
        Get
            Return Me._Desc_cviab
        End Get
        Set
            Me._Desc_cviab = Value
        End Set
    End Property

    Public Overridable Property Custo_cviab() As String
        Get
            Return Me._Custo_cviab
        End Get
        Set
            Me._Custo_cviab = Value
        End Set
    End Property

    Public Overridable Property Tipo_cviab() As Byte
        Get
            Return Me._Tipo_cviab
        End Get
        Set
            Me._Tipo_cviab = Value
        End Set
    End Property

    Public Overridable Property Porc_cviab() As Double
        Get
            ' Nullable.Value raises InvalidOperationException when Porc_cviab holds no value.
            Return Me._Porc_cviab.Value
        End Get
        Set
            Me._Porc_cviab = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cviab() As String
        Get
            Return Me._UsrCad_cviab
        End Get
        Set
            Me._UsrCad_cviab = Value
        End Set
    End Property

    Public Overridable Property DataCad_cviab() As Date
        Get
            ' Throws when DataCad_cviab was never assigned.
            Return Me._DataCad_cviab.Value
        End Get
        Set
            Me._DataCad_cviab = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_cviab() As String
        Get
            Return Me._UsrAlt_cviab
        End Get
        Set
            Me._UsrAlt_cviab = Value
        End Set
    End Property

    Public Overridable Property DataAlt_cviab() As Date
        Get
            ' Same precondition for the alteration date: it must be set before it is read.
            Return Me._DataAlt_cviab.Value
        End Get
        Set
            Me._DataAlt_cviab = Value
        End Set
    End Property

    Public Overridable Property Anexos_cviab() As Byte
        Get
            ' Raises InvalidOperationException if Anexos_cviab is unset, rather than returning 0.
            Return Me._Anexos_cviab.Value
        End Get
        Set
            Me._Anexos_cviab = Value
        End Set
    End Property

    Public Overridable Property VGV_cviab() As Boolean
        Get
            Return Me._VGV_cviab
        End Get
        Set
            Me._VGV_cviab = Value
        End Set
    End Property

    Public Overridable Property AtInat_cviab() As Boolean
        Get
            Return Me._AtInat_cviab
        End Get
        Set
            Me._AtInat_cviab = Value
        End Set
    End Property

    Dim _columnNamesCache As _CategoriasViabilidade.CategoriasViabilidadeColumnNames
    ''' <summary>
    ''' Builds the column-names object on first use and returns the cached reference on every later
    ''' call for this instance.
    ''' </summary>
    Public Function ColumnNames() As _CategoriasViabilidade.CategoriasViabilidadeColumnNames
        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _CategoriasViabilidade.CategoriasViabilidadeColumnNames
        End If
        Return _columnNamesCache
    End Function
End Class
