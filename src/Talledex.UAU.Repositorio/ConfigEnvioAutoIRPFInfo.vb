' Holds one set of sending settings as a Talledex.UAU.DAL.Info data object: a number, the
' registering user and date, a base date, a sender e-mail string and two Boolean options. The
' private fields are reached only through Overridable properties, which store values without any
' check. ColumnNames supplies a column-names object that is built lazily and cached per instance.
Imports Talledex.UAU.Repositorio.Delegates
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigEnvioAutoIRPFInfo 
  Inherits Talledex.UAU.DAL.Info

#Region "Variaveis membros"
        Private _Num_ceai As Int32
        Private _UsrCad_ceai As String
        ''' <summary>
        ''' A default-constructed instance leaves both dates at DateTime.MinValue and both Booleans
        ''' False. These are ordinary values, not a marker meaning unset, so callers cannot tell
        ''' them apart from values that were really assigned.
        ''' </summary>
        Private _DataCad_ceai As DateTime
        Private _DataBase_ceai As DateTime
        ''' <summary>
        ''' The address is stored as given; nothing here checks its format or rejects Nothing.
        ''' </summary>
        Private _EmailRemetente_ceai As String
        Private _ImpNomeFantasia_ceai As Boolean
        Private _VisualizaDadosConsolVenda_ceai As Boolean
#End Region

#Region "Construtores"
    Public Sub New()
    End Sub
    ''' <summary>
    ''' The two DateTime parameters are adjacent, and so are the two Booleans, so a swap within
    ''' either pair compiles without warning.
    ''' </summary>
    Public Sub New(ByVal Num_ceai As Int32,ByVal UsrCad_ceai As String,ByVal DataCad_ceai As DateTime,ByVal DataBase_ceai As DateTime,ByVal EmailRemetente_ceai As String,ByVal ImpNomeFantasia_ceai As Boolean,ByVal VisualizaDadosConsolVenda_ceai As Boolean) 
       Me.Num_ceai=Num_ceai
       Me.UsrCad_ceai=UsrCad_ceai
       Me.DataCad_ceai=DataCad_ceai
       Me.DataBase_ceai=DataBase_ceai
       Me.EmailRemetente_ceai=EmailRemetente_ceai
       Me.ImpNomeFantasia_ceai=ImpNomeFantasia_ceai
       Me.VisualizaDadosConsolVenda_ceai=VisualizaDadosConsolVenda_ceai
    End Sub

#End Region

#Region "Propriedades"
    
    Public Overridable Property Num_ceai() As Int32
        Get
            Return _Num_ceai
        End Get
        Set(ByVal value As Int32)
		    _Num_ceai = value
        End Set
    End Property

    
    Public Overridable Property UsrCad_ceai() As String
        Get
            Return _UsrCad_ceai
        End Get
        Set(ByVal value As String)
		    _UsrCad_ceai = value
        End Set
    End Property

    
    Public Overridable Property DataCad_ceai() As DateTime
        Get
            Return _DataCad_ceai
        End Get
        Set(ByVal value As DateTime)
		    _DataCad_ceai = value
        End Set
    End Property

    
    Public Overridable Property DataBase_ceai() As DateTime
        Get
            Return _DataBase_ceai
        End Get
        Set(ByVal value As DateTime)
		    _DataBase_ceai = value
        End Set
    End Property

    
    Public Overridable Property EmailRemetente_ceai() As String
        Get
            Return _EmailRemetente_ceai
        End Get
        Set(ByVal value As String)
		    _EmailRemetente_ceai = value
        End Set
    End Property

    
    Public Overridable Property ImpNomeFantasia_ceai() As Boolean
        Get
            Return _ImpNomeFantasia_ceai
        End Get
        Set(ByVal value As Boolean)
		    _ImpNomeFantasia_ceai = value
        End Set
    End Property

    
    Public Overridable Property VisualizaDadosConsolVenda_ceai() As Boolean
        Get
            Return _VisualizaDadosConsolVenda_ceai
        End Get
        Set(ByVal value As Boolean)
		    _VisualizaDadosConsolVenda_ceai = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Each instance keeps its own cached column-names object through the Static local, created on
    ''' the first call.
    ''' </summary>
    Public Function ColumnNames() As _ConfigEnvioAutoIRPF.ConfigEnvioAutoIRPFColumnNames
        Static _ColumnNames As _ConfigEnvioAutoIRPF.ConfigEnvioAutoIRPFColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ConfigEnvioAutoIRPF.ConfigEnvioAutoIRPFColumnNames
        End If
        Return _ColumnNames
    End Function

End Class   
