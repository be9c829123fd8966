''' <summary>
''' Holds one record's six values (an integer identifier, two byte codes, a string key, a raw byte
''' array and a registration timestamp) in protected fields, each exposed through an Overridable
''' property. It also lazily supplies a column-names helper object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotasFiscaisEntArquivosXMLInfo
	Inherits Talledex.UAU.DAL.Info

	Protected _Identificador_nfe As Integer
	Protected _TipoArquivo_nfe As Byte
	Protected _Chave_nfe As String
	''' <summary>
	''' Arrays are reference types, so the constructor and setter keep the caller's own array; later
	''' changes to that array show through this property.
	''' </summary>
	Protected _ArquivoXML_nfe() As Byte
	Protected _DataCad_nfe As DateTime
	Protected _Status_nfe As Byte


	''' <summary>
	''' Leaves every field at its default: zero for the numbers, Nothing for the string and the
	''' array, and DateTime.MinValue for the date.
	''' </summary>
	Public Sub New()
	End Sub


	''' <summary>
	''' Assigns through the Overridable properties rather than the fields, so a subclass's
	''' overridden setters run during construction.
	''' </summary>
	Public Sub New(ByVal Identificador_nfe As Integer, ByVal TipoArquivo_nfe As Byte, ByVal Chave_nfe As String, ByVal ArquivoXML_nfe() As Byte, ByVal DataCad_nfe As DateTime, ByVal Status_nfe As Byte)
		Me.Identificador_nfe = Identificador_nfe
		Me.TipoArquivo_nfe = TipoArquivo_nfe
		Me.Chave_nfe = Chave_nfe
		Me.ArquivoXML_nfe = ArquivoXML_nfe
		Me.DataCad_nfe = DataCad_nfe
		Me.Status_nfe = Status_nfe
	End Sub


#Region "Accessors"

	Public Overridable Property Identificador_nfe() As Int32
		Get
			Return Me._Identificador_nfe
		End Get
		Set(ByVal Value As Int32)
			Me._Identificador_nfe = Value
		End Set
	End Property

	Public Overridable Property TipoArquivo_nfe() As Byte
		Get
			Return Me._TipoArquivo_nfe
		End Get
		Set(ByVal Value As Byte)
			Me._TipoArquivo_nfe = Value
		End Set
	End Property

	Public Overridable Property Chave_nfe() As String
		Get
			Return Me._Chave_nfe
		End Get
		Set(ByVal Value As String)
			Me._Chave_nfe = Value
		End Set
	End Property

	Public Overridable Property ArquivoXML_nfe() As Byte()
		Get
			Return Me._ArquivoXML_nfe
		End Get
		Set(ByVal Value As Byte())
			Me._ArquivoXML_nfe = Value
		End Set
	End Property

	Public Overridable Property DataCad_nfe() As DateTime
		Get
			Return Me._DataCad_nfe
		End Get
		Set(ByVal Value As DateTime)
			Me._DataCad_nfe = Value
		End Set
	End Property

	Public Overridable Property Status_nfe() As Byte
		Get
			Return Me._Status_nfe
		End Get
		Set(ByVal Value As Byte)
			Me._Status_nfe = Value
		End Set
	End Property


#End Region


#Region "InnerClass ColumnNames"
	Private WithEvents ccg As _NotasFiscaisEntArquivosXML.NotasFiscaisEntArquivosXMLColumnNames
	Public Function ColumnNames() As _NotasFiscaisEntArquivosXML.NotasFiscaisEntArquivosXMLColumnNames
		' The helper is created on the first call, and every later call returns that same
		' instance.
		If (ccg Is Nothing) Then
			ccg = New _NotasFiscaisEntArquivosXML.NotasFiscaisEntArquivosXMLColumnNames
		End If
		Return ccg
	End Function
#End Region


End Class
