' Holds one _stc record with six fields as an Info-derived class exposed to COM through a
' generated dual interface. _Anexos_stc and _DataCad_stc are nullable behind plain Byte and
' DateTime properties, while _Status_stc is a plain Boolean that reads False until set.
' ColumnNames hands out one cached column-names object per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class StatusCobrancaInfo

    Inherits Info

#Region "Variaveis Locais"

    Private _Codigo_stc As Int32 

    Private _Desc_stc As String 

    Private _Anexos_stc As Byte?

    Private _Status_stc As Boolean 

    ''' <summary>
    ''' DateTime? is Nullable(Of DateTime); DataCad_stc throws InvalidOperationException on read
    ''' while the field is Nothing, as it is after the empty constructor.
    ''' </summary>
    Private _DataCad_stc As DateTime?

    Private _UsrCad_stc As String 


#End Region

#Region "Construtores"

    Public Sub New()
        'Construtor vazio
    End Sub

    ''' <summary>
    ''' Plain Byte and DateTime parameters mean this constructor always sets both nullable fields;
    ''' Me. targets the properties rather than the same-named parameters.
    ''' </summary>
    Public Sub New( _ 
    ByVal Codigo_stc As Int32 , _ 
    ByVal Desc_stc As String , _ 
    ByVal Anexos_stc As Byte , _ 
    ByVal Status_stc As Boolean , _ 
    ByVal DataCad_stc As DateTime , _ 
    ByVal UsrCad_stc As String)

    Me.Codigo_stc = Codigo_stc
    Me.Desc_stc = Desc_stc
    Me.Anexos_stc = Anexos_stc
    Me.Status_stc = Status_stc
    Me.DataCad_stc = DataCad_stc
    Me.UsrCad_stc = UsrCad_stc

    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property Codigo_stc() As Int32  
        Get
            Return _Codigo_stc
        End Get
        Set(ByVal Value As Int32 )
            _Codigo_stc = Value
        End Set
    End Property

    Public Overridable Property Desc_stc() As String  
        Get
            Return _Desc_stc
        End Get
        Set(ByVal Value As String )
            _Desc_stc = Value
        End Set
    End Property

    ''' <summary>
    ''' Narrows Byte? to Byte on Get and wraps on Set, so the field can't be cleared through this
    ''' property.
    ''' </summary>
    Public Overridable Property Anexos_stc() As Byte 
        Get
            Return _Anexos_stc
        End Get
        Set(ByVal Value As Byte)
            _Anexos_stc = Value
        End Set
    End Property

    Public Overridable Property Status_stc() As Boolean  
        Get
            Return _Status_stc
        End Get
        Set(ByVal Value As Boolean )
            _Status_stc = Value
        End Set
    End Property

    Public Overridable Property DataCad_stc() As DateTime 
        Get
            Return _DataCad_stc
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_stc = Value
        End Set
    End Property

    Public Overridable Property UsrCad_stc() As String  
        Get
            Return _UsrCad_stc
        End Get
        Set(ByVal Value As String )
            _UsrCad_stc = Value
        End Set
    End Property

#End Region

#Region "ColumnNames"

    Private _columnNames As _StatusCobranca.StatusCobrancaColumnNames
    ''' <summary>
    ''' Builds the column-names object once, on the first call, and returns it on every later call.
    ''' </summary>
    Public Function ColumnNames() As _StatusCobranca.StatusCobrancaColumnNames
        If _columnNames Is Nothing Then _columnNames = New _StatusCobranca.StatusCobrancaColumnNames
        Return _columnNames
    End Function

#End Region

End Class
