' Carries one EquipamentoProtecaoIndividual record for COM callers: Protected fields back
' overridable properties, the full constructor routes every value through those properties, and
' ColumnNames lazily caches a column-name object per instance. Only Anexo_epi is nullable
' underneath, so it alone throws InvalidOperationException when read before it is assigned.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class EquipamentoProtecaoIndividualInfo
	Inherits Info
	
	''' <summary>
	''' Protected rather than Private, so derived classes can write these directly and skip any
	''' overridden setter.
	''' </summary>
	Protected _Num_epi As Int32
    Protected _CodIns_epi As String
	Protected _CertifAprovDocAval_epi As String
	Protected _AtivoInativo_epi As Byte
	Protected _UsrAlt_epi As String
	''' <summary>
	''' Not nullable: after the parameterless constructor it reads as DateTime.MinValue rather than
	''' failing.
	''' </summary>
	Protected _DataAlt_epi As DateTime
    Protected _Anexo_epi As Nullable(Of Byte)

#Region "Constructors"
	''' <summary>
	''' Construtor Padrão de EquipamentoProtecaoIndividual
	''' </summary>
	Public Sub New()
	End Sub
	
	''' <summary>
    ''' Construtor com valores iniciais de EquipamentoProtecaoIndividual
	''' </summary>
    Public Sub New(ByVal Num_epi As Int32, ByVal CodIns_epi As String, ByVal CertifAprovDocAval_epi As String, ByVal AtivoInativo_epi As Byte, ByVal UsrAlt_epi As String, ByVal DataAlt_epi As Date, ByVal Anexo_epi As Byte)
		Me.Num_epi = Num_epi
        Me.CodIns_epi = CodIns_epi
		Me.CertifAprovDocAval_epi = CertifAprovDocAval_epi
		Me.AtivoInativo_epi = AtivoInativo_epi
		Me.UsrAlt_epi = UsrAlt_epi
		Me.DataAlt_epi = DataAlt_epi
		Me.Anexo_epi = Anexo_epi
    End Sub
	
#End Region

#Region "Public Properties"
	Public Overridable Property Num_epi() As Int32
		Get
			Return Me._Num_epi
		End Get
		Set (ByVal value As Int32)
			_Num_epi = value
		End Set
    End Property

    Public Overridable Property CodIns_epi() As String
        Get
            Return Me._CodIns_epi
        End Get
        Set(ByVal value As String)
            _CodIns_epi = value
        End Set
    End Property

	Public Overridable Property CertifAprovDocAval_epi() As String
		Get
			Return Me._CertifAprovDocAval_epi
		End Get
		Set (ByVal value As String)
			_CertifAprovDocAval_epi = value
		End Set
	End Property
	
	Public Overridable Property AtivoInativo_epi() As Byte
		Get
			Return Me._AtivoInativo_epi
		End Get
		Set (ByVal value As Byte)
			_AtivoInativo_epi = value
		End Set
    End Property

    Public Overridable Property UsrAlt_epi() As String
        Get
            Return Me._UsrAlt_epi
        End Get
        Set(ByVal value As String)
            _UsrAlt_epi = value
        End Set
    End Property

    Public Overridable Property DataAlt_epi() As DateTime
        Get
            Return Me._DataAlt_epi
        End Get
        Set(ByVal value As DateTime)
            _DataAlt_epi = value
        End Set
    End Property


    Public Overridable Property Anexo_epi() As Byte
        Get
            ' The Nullable(Of Byte) field is converted to Byte here, which throws
            ' InvalidOperationException until a value has been stored by the setter or the full
            ' constructor.
            Return Me._Anexo_epi
        End Get
        Set(ByVal value As Byte)
            _Anexo_epi = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Referencia de programação para uso com colletions em EquipamentoProtecaoIndividual
    ''' </summary>	
    Public Function ColumnNames() As _EquipamentoProtecaoIndividual.EquipamentoProtecaoIndividualColumnNames
		' Built on the first request and reused afterwards, so every call on one instance returns
		' the same object.
		If Me.m_ColumnNames Is Nothing Then
			Me.m_ColumnNames = New _EquipamentoProtecaoIndividual.EquipamentoProtecaoIndividualColumnNames()
		End If
		Return Me.m_ColumnNames
	End Function
	
	Private m_ColumnNames As _EquipamentoProtecaoIndividual.EquipamentoProtecaoIndividualColumnNames
	
End Class
