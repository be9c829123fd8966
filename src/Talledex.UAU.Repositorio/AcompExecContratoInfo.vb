' Keeps nineteen values of one record in a mutable, COM-visible object, with a column-name object
' cached per instance. The fields are Private, so a derived class reaches them only through the
' Overridable properties. The full constructor assigns through those same properties in
' declaration order. Ten fields are nullable behind non-nullable properties: they are empty after
' the parameterless constructor and are filled only by the full constructor or a setter.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' The public members of this class form its automatically generated dual COM interface, so
''' changing them changes what COM callers bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AcompExecContratoInfo
	Inherits Info

#Region "Atributos"

	Private _Empresa_aec As Short
	Private _Contrato_aec As Integer
	Private _Cod_aec As Integer
	''' <summary>
	''' Item_aec is stored as Short? but exposed as Short. While the field is empty, the getter's
	''' conversion throws InvalidOperationException instead of returning 0.
	''' </summary>
	Private _Item_aec As Short?
	Private _Serv_aec As String
	Private _Sequencia_aec As String
	Private _CodItem_aec As String
	Private _Qtde_aec As Double?
	''' <summary>
	''' Byte fields hold only 0 to 255. For example, passing an Integer 300 to Porc_aec or
	''' Status_aec raises OverflowException when it is converted to Byte; it does not wrap around.
	''' </summary>
	Private _Porc_aec As Byte?
	Private _DtCriacao_aec As Date?
	Private _DtInicio_aec As Date?
	Private _DtFim_aec As Date?
	Private _Etapa_aec As String
	Private _Obs_aec As String
	Private _Status_aec As Byte?
	Private _Usuario_aec As String
	Private _CodMed_aec As Integer?
	Private _Anexos_aec As Byte?
	Private _CodGeral_aec As Integer?

#End Region
#Region "Construtores"

	Public Sub New()

	End Sub

	''' <summary>
	''' All nineteen arguments are non-nullable, so once this runs none of the ten nullable fields
	''' is empty. A caller missing one of those values can use the parameterless constructor and set
	''' only the properties it has.
	''' </summary>
	Public Sub New (Empresa_aec As Short, Contrato_aec As Integer, Cod_aec As Integer, Item_aec As Short, Serv_aec As String, Sequencia_aec As String, CodItem_aec As String, Qtde_aec As Double, Porc_aec As Byte, DtCriacao_aec As Date, DtInicio_aec As Date, DtFim_aec As Date, Etapa_aec As String, Obs_aec As String, Status_aec As Byte, Usuario_aec As String, CodMed_aec As Integer, Anexos_aec As Byte, CodGeral_aec As Integer)
        ' These assignments go through the Overridable properties rather than the fields. An
        ' override in a derived class therefore runs here, before that class's own field
        ' initializers and constructor body.
        Me.Empresa_aec = Empresa_aec 
        Me.Contrato_aec = Contrato_aec 
        Me.Cod_aec = Cod_aec 
        Me.Item_aec = Item_aec 
        Me.Serv_aec = Serv_aec 
        Me.Sequencia_aec = Sequencia_aec 
        Me.CodItem_aec = CodItem_aec 
        Me.Qtde_aec = Qtde_aec 
        Me.Porc_aec = Porc_aec 
        Me.DtCriacao_aec = DtCriacao_aec 
        Me.DtInicio_aec = DtInicio_aec 
        Me.DtFim_aec = DtFim_aec 
        Me.Etapa_aec = Etapa_aec 
        Me.Obs_aec = Obs_aec 
        Me.Status_aec = Status_aec 
        Me.Usuario_aec = Usuario_aec 
        Me.CodMed_aec = CodMed_aec 
        Me.Anexos_aec = Anexos_aec 
        Me.CodGeral_aec = CodGeral_aec 
    End Sub

#End Region
#Region "Propriedades"

	Public Overridable Property Empresa_aec() As Short
		Get
			Return _Empresa_aec
		End Get
		Set(value As Short)
			_Empresa_aec = value
		End Set
	End Property

	Public Overridable Property Contrato_aec() As Integer
		Get
			Return _Contrato_aec
		End Get
		Set(value As Integer)
			_Contrato_aec = value
		End Set
	End Property

	Public Overridable Property Cod_aec() As Integer
		Get
			Return _Cod_aec
		End Get
		Set(value As Integer)
			_Cod_aec = value
		End Set
	End Property

	Public Overridable Property Item_aec() As Short
		Get
			' Reading this before any assignment converts an empty Short? and throws. After the
			' full constructor or a setter, it returns the stored number.
			Return _Item_aec
		End Get
		Set(value As Short)
			_Item_aec = value
		End Set
	End Property

	Public Overridable Property Serv_aec() As String
		Get
			Return _Serv_aec
		End Get
		Set(value As String)
			_Serv_aec = value
		End Set
	End Property

	Public Overridable Property Sequencia_aec() As String
		Get
			Return _Sequencia_aec
		End Get
		Set(value As String)
			_Sequencia_aec = value
		End Set
	End Property

	Public Overridable Property CodItem_aec() As String
		Get
			Return _CodItem_aec
		End Get
		Set(value As String)
			_CodItem_aec = value
		End Set
	End Property

	Public Overridable Property Qtde_aec() As Double
		Get
			' The same conversion rule applies: an unset Qtde_aec throws rather than reading as 0.
			Return _Qtde_aec
		End Get
		Set(value As Double)
			_Qtde_aec = value
		End Set
	End Property

	Public Overridable Property Porc_aec() As Byte
		Get
			Return _Porc_aec
		End Get
		Set(value As Byte)
			_Porc_aec = value
		End Set
	End Property

	Public Overridable Property DtCriacao_aec() As Date
		Get
			' DtCriacao_aec, DtInicio_aec and DtFim_aec each throw on read until assigned. No
			' default date is substituted.
			Return _DtCriacao_aec
		End Get
		Set(value As Date)
			_DtCriacao_aec = value
		End Set
	End Property

	Public Overridable Property DtInicio_aec() As Date
		Get
			Return _DtInicio_aec
		End Get
		Set(value As Date)
			_DtInicio_aec = value
		End Set
	End Property

	Public Overridable Property DtFim_aec() As Date
		Get
			Return _DtFim_aec
		End Get
		Set(value As Date)
			_DtFim_aec = value
		End Set
	End Property

	Public Overridable Property Etapa_aec() As String
		Get
			Return _Etapa_aec
		End Get
		Set(value As String)
			_Etapa_aec = value
		End Set
	End Property

	Public Overridable Property Obs_aec() As String
		Get
			Return _Obs_aec
		End Get
		Set(value As String)
			_Obs_aec = value
		End Set
	End Property

	Public Overridable Property Status_aec() As Byte
		Get
			Return _Status_aec
		End Get
		Set(value As Byte)
			_Status_aec = value
		End Set
	End Property

	Public Overridable Property Usuario_aec() As String
		Get
			Return _Usuario_aec
		End Get
		Set(value As String)
			_Usuario_aec = value
		End Set
	End Property

	Public Overridable Property CodMed_aec() As Integer
		Get
			Return _CodMed_aec
		End Get
		Set(value As Integer)
			_CodMed_aec = value
		End Set
	End Property

	Public Overridable Property Anexos_aec() As Byte
		Get
			Return _Anexos_aec
		End Get
		Set(value As Byte)
			_Anexos_aec = value
		End Set
	End Property

	Public Overridable Property CodGeral_aec() As Integer
		Get
			Return _CodGeral_aec
		End Get
		Set(value As Integer)
			_CodGeral_aec = value
		End Set
	End Property

#End Region
#Region "Metodos Públicos"

	Private _ColumnNames As _AcompExecContrato.AcompExecContratoColumnNames
	''' <summary>
	''' Lazily creates the column-name object once and returns the same reference on every later
	''' call on this instance.
	''' </summary>
	Public Function ColumnNames() As _AcompExecContrato.AcompExecContratoColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _AcompExecContrato.AcompExecContratoColumnNames
		End If
		Return _ColumnNames
	End Function

#End Region
End Class
