' Holds ten values of one record behind Overridable properties. DescontaFerias, DataAlt and Anexos
' are backed by Nullable fields whose getters unwrap with .Value, so they throw until set; the
' other seven read their type's default. The full constructor fills every field through its setter
' and leaves none empty. ColumnNames creates one MotivoLicColumnNames per instance on its first
' call.
Imports Talledex.UAU.DAL
Imports System
Imports System.Runtime.InteropServices
Imports _MotivoLic
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MotivoLicInfo
	 Inherits Info
	''' <summary>
	''' Num_MotL is a Byte, so it holds only 0 to 255, while NumMot_MotL below is a full Integer.
	''' </summary>
	Private _Num_MotL As [Byte]
	Private _Descricao_MotL As string
	Private _DecTerc_MotL As [Byte]
	Private _DiasIden_MotL As [Byte]
	Private _DescontaFerias_MotL As Nullable(Of Int16)
	Private _NumMot_MotL As Integer
	Private _CodMotAfast_MotL As string
	''' <summary>
	''' Nullable here, so an unset DataAlt_MotL throws on read instead of returning 1/1/0001.
	''' </summary>
	Private _DataAlt_MotL As Nullable(Of Date)
	Private _UsrAlt_MotL As string
	''' <summary>
	''' Anexos throws on read until set, unlike DecTerc and DiasIden, which read 0.
	''' </summary>
	Private _Anexos_MotL As Nullable(Of [Byte])

	Public Sub New()

	End Sub

	''' <summary>
	''' Sets all three nullable fields from plain values, so a null column cannot be carried through
	''' this constructor.
	''' </summary>
	Public Sub New(
		ByVal Num_MotL As [Byte], 
		ByVal Descricao_MotL As string, 
		ByVal DecTerc_MotL As [Byte], 
		ByVal DiasIden_MotL As [Byte], 
		ByVal DescontaFerias_MotL As Int16, 
		ByVal NumMot_MotL As Integer, 
		ByVal CodMotAfast_MotL As string, 
		ByVal DataAlt_MotL As Date, 
		ByVal UsrAlt_MotL As string, 
		ByVal Anexos_MotL As [Byte]
		)

	' Starts from the empty constructor, then fills each field through its setter, the three
	' nullable ones included.
	Me.New()

		Me.Num_MotL = Num_MotL 
		Me.Descricao_MotL = Descricao_MotL 
		Me.DecTerc_MotL = DecTerc_MotL 
		Me.DiasIden_MotL = DiasIden_MotL 
		Me.DescontaFerias_MotL = DescontaFerias_MotL 
		Me.NumMot_MotL = NumMot_MotL 
		Me.CodMotAfast_MotL = CodMotAfast_MotL 
		Me.DataAlt_MotL = DataAlt_MotL 
		Me.UsrAlt_MotL = UsrAlt_MotL 
		Me.Anexos_MotL = Anexos_MotL 
	End Sub

	Public Overridable Property Num_MotL() As [Byte]
		Get
			Return _Num_MotL
		End Get
		Set
			_Num_MotL = Value
		End Set
	End Property

	Public Overridable Property Descricao_MotL() As string
		Get
			Return _Descricao_MotL
		End Get
		Set
			_Descricao_MotL = Value
		End Set
	End Property

	Public Overridable Property DecTerc_MotL() As [Byte]
		Get
			Return _DecTerc_MotL
		End Get
		Set
			_DecTerc_MotL = Value
		End Set
	End Property

	Public Overridable Property DiasIden_MotL() As [Byte]
		Get
			Return _DiasIden_MotL
		End Get
		Set
			_DiasIden_MotL = Value
		End Set
	End Property

	''' <summary>
	''' Returns Int16 rather than Nullable, so an empty value throws here instead of reading as 0.
	''' </summary>
	Public Overridable Property DescontaFerias_MotL() As Int16
		Get
			Return _DescontaFerias_MotL.Value
		End Get
		Set
			_DescontaFerias_MotL = Value
		End Set
	End Property

	Public Overridable Property NumMot_MotL() As Integer
		Get
			Return _NumMot_MotL
		End Get
		Set
			_NumMot_MotL = Value
		End Set
	End Property

	Public Overridable Property CodMotAfast_MotL() As string
		Get
			Return _CodMotAfast_MotL
		End Get
		Set
			_CodMotAfast_MotL = Value
		End Set
	End Property

	Public Overridable Property DataAlt_MotL() As Date
		Get
			' Throws InvalidOperationException when no date has been assigned. Passing
			' Date.MinValue through the setter counts as assigned.
			Return _DataAlt_MotL.Value
		End Get
		Set
			_DataAlt_MotL = Value
		End Set
	End Property

	Public Overridable Property UsrAlt_MotL() As string
		Get
			Return _UsrAlt_MotL
		End Get
		Set
			_UsrAlt_MotL = Value
		End Set
	End Property

	Public Overridable Property Anexos_MotL() As [Byte]
		Get
			' Throws when unset; assigning 0 makes it read 0 without error.
			Return _Anexos_MotL.Value
		End Get
		Set
			_Anexos_MotL = Value
		End Set
	End Property

	''' <summary>
	''' Built on first use and kept for the life of the instance.
	''' </summary>
	Private _columnNames As _MotivoLic.MotivoLicColumnNames
	Public Function ColumnNames() As _MotivoLic.MotivoLicColumnNames
	  If (_columnNames Is Nothing) Then
	     _columnNames = New _MotivoLic.MotivoLicColumnNames()
	  End If
	  Return _columnNames
	End Function

End Class
