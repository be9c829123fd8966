' Carries six values for one record in private fields behind Overridable get/set properties: two
' Integers, three Strings and a Boolean. No field is Nullable, so every getter returns at once.
' After the empty constructor the numbers read 0, the Boolean reads False and the strings read
' Nothing. ColumnNames supplies a helper object created lazily and cached on the instance.
Imports Talledex.UAU.Repositorio
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Namespace Global.Talledex.UAU.Repositorio

''' <summary>
''' Exposes the public members to COM through an automatically generated dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigAtendimentoAutomaticoInfo
    Inherits Talledex.UAU.DAL.Info

    #Region "Private Members"
    Private _NumAcao_caa As Integer 
	Private _CodigoCger_caa As String 
	Private _NumCcm_caa As Integer 
	Private _GerarAtdEncerrado_caa As Boolean 
	Private _DescrAtd_caa As String 
	Private _UsrResp_caa As String 
    #End Region

    #Region "Constructors"
    public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the properties, so overriding setters in a subclass run during construction.
    ''' String arguments are stored as given, including Nothing.
    ''' </summary>
    public Sub New( _
        ByVal NumAcao_caa As Integer _
        , ByVal CodigoCger_caa As String _
        , ByVal NumCcm_caa As Integer _
        , ByVal GerarAtdEncerrado_caa As Boolean _
        , ByVal DescrAtd_caa As String _
        , ByVal UsrResp_caa As String _
        )
	MyBase.New()
		Me.NumAcao_caa = NumAcao_caa
		Me.CodigoCger_caa = CodigoCger_caa
		Me.NumCcm_caa = NumCcm_caa
		Me.GerarAtdEncerrado_caa = GerarAtdEncerrado_caa
		Me.DescrAtd_caa = DescrAtd_caa
		Me.UsrResp_caa = UsrResp_caa
    End Sub
    #End Region

    #Region "Public Properties"
    public Overridable Property NumAcao_caa As Integer
		Get
			Return Me._NumAcao_caa
		End Get
		Set(Value As Integer)
			Me._NumAcao_caa = Value
		End Set
	End Property
	
    public Overridable Property CodigoCger_caa As String
		Get
			Return Me._CodigoCger_caa
		End Get
		Set(Value As String)
			Me._CodigoCger_caa = Value
		End Set
	End Property
	
    public Overridable Property NumCcm_caa As Integer
		Get
			Return Me._NumCcm_caa
		End Get
		Set(Value As Integer)
			Me._NumCcm_caa = Value
		End Set
	End Property
	
    ''' <summary>
    ''' A plain Boolean cannot record "not set", so the False left by the empty constructor looks
    ''' the same as an explicit False.
    ''' </summary>
    public Overridable Property GerarAtdEncerrado_caa As Boolean
		Get
			Return Me._GerarAtdEncerrado_caa
		End Get
		Set(Value As Boolean)
			Me._GerarAtdEncerrado_caa = Value
		End Set
	End Property
	
    public Overridable Property DescrAtd_caa As String
		Get
			Return Me._DescrAtd_caa
		End Get
		Set(Value As String)
			Me._DescrAtd_caa = Value
		End Set
	End Property
	
    public Overridable Property UsrResp_caa As String
		Get
			Return Me._UsrResp_caa
		End Get
		Set(Value As String)
			Me._UsrResp_caa = Value
		End Set
	End Property
    #End Region

    #Region "Query"
    private _columnNames As Talledex.UAU.Repositorio._ConfigAtendimentoAutomatico.ConfigAtendimentoAutomaticoColumnNames
    Public Overloads Function ColumnNames() As Talledex.UAU.Repositorio._ConfigAtendimentoAutomatico.ConfigAtendimentoAutomaticoColumnNames
        ' The first call builds the helper, and later calls on the same object return that
        ' instance.
        If (_columnNames Is Nothing) Then
            _columnNames = New Talledex.UAU.Repositorio._ConfigAtendimentoAutomatico.ConfigAtendimentoAutomaticoColumnNames()
        End If
        Return _columnNames
    End Function
    #End Region

End Class

End Namespace
