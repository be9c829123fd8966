' Holds one record's seven values as a COM-visible object. The parameterless constructor leaves
' defaults, and the full constructor sets each value through its overridable property. Properties
' store and return their fields unchanged. ColumnNames builds its column-name object once per
' instance and then reuses it.
Imports Talledex.UAU.DAL
''' <summary>
''' The public members shape the COM dual interface generated by AutoDual, so changing or reordering
''' them affects early-bound COM callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PlanInsumoPadraoInfo
    Inherits Info

#Region "Variaveis"
    ''' <summary>
    ''' The fields are Protected, so derived classes can write them directly and bypass any
    ''' overridden setter.
    ''' </summary>
    Protected _CodIns_pi As String
    Protected _NumPlt_pi As Int32
    Protected _NumPpl_pi As Int32
    Protected _AtInat_pi As Byte
    Protected _UsrAlt_pi As String
    Protected _DataAlt_pi As Date
    Protected _Unid_pi As String
    Private _columnNames As _PlanInsumoPadrao.PlanInsumoPadraoColumnNames

#End Region

#Region "Métodos"
    ''' <summary>
    ''' Leaves the strings at Nothing, the numbers at zero and DataAlt_pi at Date's default value.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Me. targets the property rather than the same-named parameter. The setters run in parameter
    ''' order, and any overrides run too.
    ''' </summary>
    Public Sub New(CodIns_pi As String, NumPlt_pi As Int32, NumPpl_pi As Int32, AtInat_pi As Byte, UsrAlt_pi As String, DataAlt_pi As Date, Unid_pi As String)
        Me.CodIns_pi = CodIns_pi
        Me.NumPlt_pi = NumPlt_pi
        Me.NumPpl_pi = NumPpl_pi
        Me.AtInat_pi = AtInat_pi
        Me.UsrAlt_pi = UsrAlt_pi
        Me.DataAlt_pi = DataAlt_pi
        Me.Unid_pi = Unid_pi
    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property CodIns_pi() As String
        Get
            Return _CodIns_pi
        End Get
        Set(value As String)
            _CodIns_pi = value
        End Set
    End Property


    Public Overridable Property NumPlt_pi() As Int32
        Get
            Return _NumPlt_pi
        End Get
        Set(value As Int32)
            _NumPlt_pi = value
        End Set
    End Property


    Public Overridable Property NumPpl_pi() As Int32
        Get
            Return _NumPpl_pi
        End Get
        Set(value As Int32)
            _NumPpl_pi = value
        End Set
    End Property


    Public Overridable Property AtInat_pi() As Byte
        Get
            Return _AtInat_pi
        End Get
        Set(value As Byte)
            _AtInat_pi = value
        End Set
    End Property


    Public Overridable Property UsrAlt_pi() As String
        Get
            Return _UsrAlt_pi
        End Get
        Set(value As String)
            _UsrAlt_pi = value
        End Set
    End Property


    Public Overridable Property DataAlt_pi() As Date
        Get
            Return _DataAlt_pi
        End Get
        Set(value As Date)
            _DataAlt_pi = value
        End Set
    End Property


    Public Overridable Property Unid_pi() As String
        Get
            Return _Unid_pi
        End Get
        Set(value As String)
            _Unid_pi = value
        End Set
    End Property


#End Region

#Region "Colunas"
    ''' <summary>
    ''' Built lazily on the first call and cached in _columnNames, so every later call on this
    ''' instance returns the same object.
    ''' </summary>
    Public Function ColumnNames() As _PlanInsumoPadrao.PlanInsumoPadraoColumnNames
        If _columnNames Is Nothing Then _columnNames = New _PlanInsumoPadrao.PlanInsumoPadraoColumnNames
        Return _columnNames
    End Function
#End Region
End Class
