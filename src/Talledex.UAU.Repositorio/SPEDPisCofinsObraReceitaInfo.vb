' Carries four _spor values as a record derived from Info, set through the empty constructor plus
' properties or all at once through the four-argument constructor, and exposed to COM through an
' automatically generated dual interface. ColumnNames lazily creates and caches one column-names
' object per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SPEDPisCofinsObraReceitaInfo

    Inherits Info

#Region "Variaveis Locais"

    ''' <summary>
    ''' Unlike the Protected fields of some sibling records, these are Private, so derived classes
    ''' must go through the Overridable properties to change them.
    ''' </summary>
    Private _Empresa_spor As Int16 

    Private _Obra_spor As String 

    Private _CampoParcela_spor As Byte 

    Private _TipoReceita_spor As Byte 


#End Region

#Region "Construtores"

    Public Sub New()
        'Construtor vazio
    End Sub

    ''' <summary>
    ''' Assigns through the properties with Me. because each parameter shares its property's name; a
    ''' setter override in a derived class runs here too.
    ''' </summary>
    Public Sub New( _ 
    ByVal Empresa_spor As Int16 , _ 
    ByVal Obra_spor As String , _ 
    ByVal CampoParcela_spor As Byte , _ 
    ByVal TipoReceita_spor As Byte)

    Me.Empresa_spor = Empresa_spor
    Me.Obra_spor = Obra_spor
    Me.CampoParcela_spor = CampoParcela_spor
    Me.TipoReceita_spor = TipoReceita_spor

    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property Empresa_spor() As Int16  
        Get
            Return _Empresa_spor
        End Get
        Set(ByVal Value As Int16 )
            _Empresa_spor = Value
        End Set
    End Property

    Public Overridable Property Obra_spor() As String  
        Get
            Return _Obra_spor
        End Get
        Set(ByVal Value As String )
            _Obra_spor = Value
        End Set
    End Property

    Public Overridable Property CampoParcela_spor() As Byte 
        Get
            Return _CampoParcela_spor
        End Get
        Set(ByVal Value As Byte)
            _CampoParcela_spor = Value
        End Set
    End Property

    Public Overridable Property TipoReceita_spor() As Byte 
        Get
            Return _TipoReceita_spor
        End Get
        Set(ByVal Value As Byte)
            _TipoReceita_spor = Value
        End Set
    End Property

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Stays Nothing until the first ColumnNames call, which creates it once; later calls return
    ''' the same object.
    ''' </summary>
    Private _columnNames As _SPEDPisCofinsObraReceita.SPEDPisCofinsObraReceitaColumnNames
    Public Function ColumnNames() As _SPEDPisCofinsObraReceita.SPEDPisCofinsObraReceitaColumnNames
        If _columnNames Is Nothing Then _columnNames = New _SPEDPisCofinsObraReceita.SPEDPisCofinsObraReceitaColumnNames
        Return _columnNames
    End Function

#End Region

End Class
