' Carries five values for one record in private fields behind Overridable properties: two Bytes,
' two Strings and a DateTime. ColumnNames lazily supplies a cached helper. No field is Nullable,
' so nothing throws on read. After the empty constructor the Bytes read 0, the strings read
' Nothing and DataAlt_caa reads DateTime.MinValue.
Imports Talledex.UAU.Repositorio
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Namespace Global.Talledex.UAU.Repositorio

''' <summary>
''' Exposes the public members to COM through an automatically generated dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigAvaliacaoAtendimentoInfo
    Inherits Talledex.UAU.DAL.Info

    #Region "Private Members"
    ''' <summary>
    ''' Byte limits Num_caa and AtInat_caa to 0 through 255.
    ''' </summary>
    Private _Num_caa As Byte 
	Private _UsrAlt_caa As String 
	Private _Mensagem_caa As String 
	Private _AtInat_caa As Byte 
	Private _DataAlt_caa As System.DateTime 
    #End Region

    #Region "Constructors"
    public Sub New()
    End Sub

    ''' <summary>
    ''' Sets all five values through the properties, running any subclass overrides of their
    ''' setters.
    ''' </summary>
    public Sub New( _
        ByVal Num_caa As Byte _
        , ByVal UsrAlt_caa As String _
        , ByVal Mensagem_caa As String _
        , ByVal AtInat_caa As Byte _
        , ByVal DataAlt_caa As System.DateTime _
        )
	MyBase.New()
		Me.Num_caa = Num_caa
		Me.UsrAlt_caa = UsrAlt_caa
		Me.Mensagem_caa = Mensagem_caa
		Me.AtInat_caa = AtInat_caa
		Me.DataAlt_caa = DataAlt_caa
    End Sub
    #End Region

    #Region "Public Properties"
    public Overridable Property Num_caa As Byte
		Get
			Return Me._Num_caa
		End Get
		Set(Value As Byte)
			Me._Num_caa = Value
		End Set
	End Property
	
    public Overridable Property UsrAlt_caa As String
		Get
			Return Me._UsrAlt_caa
		End Get
		Set(Value As String)
			Me._UsrAlt_caa = Value
		End Set
	End Property
	
    public Overridable Property Mensagem_caa As String
		Get
			Return Me._Mensagem_caa
		End Get
		Set(Value As String)
			Me._Mensagem_caa = Value
		End Set
	End Property
	
    public Overridable Property AtInat_caa As Byte
		Get
			Return Me._AtInat_caa
		End Get
		Set(Value As Byte)
			Me._AtInat_caa = Value
		End Set
	End Property
	
    ''' <summary>
    ''' The field cannot be empty, so a value left at DateTime.MinValue (1 January 0001) cannot be
    ''' told apart from one never set.
    ''' </summary>
    public Overridable Property DataAlt_caa As System.DateTime
		Get
			Return Me._DataAlt_caa
		End Get
		Set(Value As System.DateTime)
			Me._DataAlt_caa = Value
		End Set
	End Property
    #End Region

    #Region "Query"
    private _columnNames As Talledex.UAU.Repositorio._ConfigAvaliacaoAtendimento.ConfigAvaliacaoAtendimentoColumnNames
    Public Overloads Function ColumnNames() As Talledex.UAU.Repositorio._ConfigAvaliacaoAtendimento.ConfigAvaliacaoAtendimentoColumnNames
        ' Creates the helper only while the field is Nothing, so one object always hands back the
        ' same instance.
        If (_columnNames Is Nothing) Then
            _columnNames = New Talledex.UAU.Repositorio._ConfigAvaliacaoAtendimento.ConfigAvaliacaoAtendimentoColumnNames()
        End If
        Return _columnNames
    End Function
    #End Region

End Class

End Namespace
