' Carries seven values for one record in private fields behind Overridable get/set properties: a
' Short, four Strings, a Date and a Byte. Values enter either all at once through the full
' constructor or one at a time through the setters. Nothing is checked on the way in, so empty or
' Nothing strings are stored as given. ColumnNames returns a helper object built on first call and
' cached for the life of the instance.
Imports Talledex.UAU.Repositorio
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Namespace Global.Talledex.UAU.Repositorio

''' <summary>
''' Exposes the public members to COM through an automatically generated dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigCadObrigatorioInfo
    Inherits Talledex.UAU.DAL.Info

    #Region "Private Members"
    ''' <summary>
    ''' Short bounds Processo_Obrig to -32768 through 32767.
    ''' </summary>
    Private _Processo_Obrig As Short 
	Private _Tabela_Obrig As String 
	Private _Descricao_Obrig As String 
	Private _Extensao_Obrig As String 
	Private _UsrAlt_Obrig As String 
	''' <summary>
	''' Date is the VB alias for System.DateTime; left unset it holds 1 January 0001.
	''' </summary>
	Private _DataAlt_Obrig As Date 
	Private _Anexos_Obrig As Byte 
    #End Region

    #Region "Constructors"
    public Sub New()
    End Sub

    ''' <summary>
    ''' Stores each argument through its property in declaration order, so subclass setter overrides
    ''' run before the subclass constructor body.
    ''' </summary>
    public Sub New( _
        ByVal Processo_Obrig As Short _
        , ByVal Tabela_Obrig As String _
        , ByVal Descricao_Obrig As String _
        , ByVal Extensao_Obrig As String _
        , ByVal UsrAlt_Obrig As String _
        , ByVal DataAlt_Obrig As Date _
        , ByVal Anexos_Obrig As Byte _
        )
	MyBase.New()
		Me.Processo_Obrig = Processo_Obrig
		Me.Tabela_Obrig = Tabela_Obrig
		Me.Descricao_Obrig = Descricao_Obrig
		Me.Extensao_Obrig = Extensao_Obrig
		Me.UsrAlt_Obrig = UsrAlt_Obrig
		Me.DataAlt_Obrig = DataAlt_Obrig
		Me.Anexos_Obrig = Anexos_Obrig
    End Sub
    #End Region

    #Region "Public Properties"
    public Overridable Property Processo_Obrig As Short
		Get
			Return Me._Processo_Obrig
		End Get
		Set(Value As Short)
			Me._Processo_Obrig = Value
		End Set
	End Property
	
    public Overridable Property Tabela_Obrig As String
		Get
			Return Me._Tabela_Obrig
		End Get
		Set(Value As String)
			Me._Tabela_Obrig = Value
		End Set
	End Property
	
    public Overridable Property Descricao_Obrig As String
		Get
			Return Me._Descricao_Obrig
		End Get
		Set(Value As String)
			Me._Descricao_Obrig = Value
		End Set
	End Property
	
    public Overridable Property Extensao_Obrig As String
		Get
			Return Me._Extensao_Obrig
		End Get
		Set(Value As String)
			Me._Extensao_Obrig = Value
		End Set
	End Property
	
    public Overridable Property UsrAlt_Obrig As String
		Get
			Return Me._UsrAlt_Obrig
		End Get
		Set(Value As String)
			Me._UsrAlt_Obrig = Value
		End Set
	End Property
	
    public Overridable Property DataAlt_Obrig As Date
		Get
			Return Me._DataAlt_Obrig
		End Get
		Set(Value As Date)
			Me._DataAlt_Obrig = Value
		End Set
	End Property
	
    ''' <summary>
    ''' Plain Byte, so it reads 0 until set and holds only 0 through 255.
    ''' </summary>
    public Overridable Property Anexos_Obrig As Byte
		Get
			Return Me._Anexos_Obrig
		End Get
		Set(Value As Byte)
			Me._Anexos_Obrig = Value
		End Set
	End Property
    #End Region

    #Region "Query"
    private _columnNames As Talledex.UAU.Repositorio._ConfigCadObrigatorio.ConfigCadObrigatorioColumnNames
    Public Overloads Function ColumnNames() As Talledex.UAU.Repositorio._ConfigCadObrigatorio.ConfigCadObrigatorioColumnNames
        ' Builds the helper on first call and returns that same instance afterwards.
        If (_columnNames Is Nothing) Then
            _columnNames = New Talledex.UAU.Repositorio._ConfigCadObrigatorio.ConfigCadObrigatorioColumnNames()
        End If
        Return _columnNames
    End Function
    #End Region

End Class

End Namespace
