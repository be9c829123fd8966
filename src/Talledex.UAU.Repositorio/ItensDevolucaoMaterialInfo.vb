' A data record of ten values: three Integers, a Short, two strings and four Doubles, each behind
' an Overridable property over a private field. Values enter through the ten-argument constructor
' or the setters and come back unchanged, since nothing is computed. NumProc_idm alone is stored
' as Nullable, so a record built with the parameterless constructor cannot be read in full until
' that property is set. ColumnNames builds its helper once per instance and returns it on later
' calls.
Option Strict Off
Option Explicit On

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensDevolucaoMaterialInfo
	Inherits Talledex.UAU.DAL.Info


	Public Sub New()
	End Sub

	''' <summary>
	''' Total_idm and ValDiferenca_idm are stored as passed. Nothing here checks them against
	''' QtdeDev_idm or Preco_idm.
	''' </summary>
	Public Sub New(ByVal NumDev_idm As Integer, ByVal Item_idm As Integer, ByVal Empresa_idm As Short, ByVal Obra_idm As String, ByVal CodInsProc_idm As String, ByVal QtdeDev_idm As Double, ByVal Preco_idm As Double, ByVal Total_idm As Double, ByVal NumProc_idm As Integer, ByVal ValDiferenca_idm As Double)

		' Me. targets the property, not the same-named parameter, so an overriding setter in a
		' derived class runs during construction.
		Me.NumDev_idm = NumDev_idm
		Me.Item_idm = Item_idm
		' Empresa_idm is a Short, -32768 to 32767; an Integer variable outside that range, passed
		' from a caller compiled with Option Strict Off, throws OverflowException at the
		' conversion.
		Me.Empresa_idm = Empresa_idm
		Me.Obra_idm = Obra_idm
		Me.CodInsProc_idm = CodInsProc_idm
		Me.QtdeDev_idm = QtdeDev_idm
		Me.Preco_idm = Preco_idm
		' Example: QtdeDev_idm 3 and Preco_idm 5 with Total_idm 0 leave Total_idm at 0.
		Me.Total_idm = Total_idm
		' Passing NumProc_idm here is what gives its Nullable field a value; the parameterless
		' constructor skips this step.
		Me.NumProc_idm = NumProc_idm
		Me.ValDiferenca_idm = ValDiferenca_idm

	End Sub


	''' <summary>
	''' Private backing fields: derived classes reach values only through the Overridable
	''' properties.
	''' </summary>
	Private _NumDev_idm As Integer
	Public Overridable Property NumDev_idm() As Integer
        Get
            ' Assigning to the property name inside Get sets the return value and does not call
            ' the setter.
            NumDev_idm = _NumDev_idm
        End Get
        Set(ByVal value As Integer)
            _NumDev_idm = value
		End Set
	End Property

Private _Item_idm As Integer
	Public Overridable Property Item_idm() As Integer
        Get
            Item_idm = _Item_idm
        End Get
        Set(ByVal value As Integer)
            _Item_idm = value
		End Set
	End Property

Private _Empresa_idm As Short
	Public Overridable Property Empresa_idm() As Short
        Get
            Empresa_idm = _Empresa_idm
        End Get
        Set(ByVal value As Short)
            _Empresa_idm = value
		End Set
	End Property

Private _Obra_idm As String
	Public Overridable Property Obra_idm() As String
        Get
            Obra_idm = _Obra_idm
        End Get
        Set(ByVal value As String)
            _Obra_idm = value
		End Set
	End Property

Private _CodInsProc_idm As String
	Public Overridable Property CodInsProc_idm() As String
        Get
            CodInsProc_idm = _CodInsProc_idm
        End Get
        Set(ByVal value As String)
            _CodInsProc_idm = value
		End Set
	End Property

Private _QtdeDev_idm As Double
	Public Overridable Property QtdeDev_idm() As Double
        Get
            QtdeDev_idm = _QtdeDev_idm
        End Get
        Set(ByVal value As Double)
            _QtdeDev_idm = value
		End Set
	End Property

Private _Preco_idm As Double
	Public Overridable Property Preco_idm() As Double
        Get
            Preco_idm = _Preco_idm
        End Get
        Set(ByVal value As Double)
            _Preco_idm = value
		End Set
	End Property

Private _Total_idm As Double
	Public Overridable Property Total_idm() As Double
        Get
            Total_idm = _Total_idm
        End Get
        Set(ByVal value As Double)
            _Total_idm = value
		End Set
	End Property

''' <summary>
''' The only Nullable field in this class. Reading NumProc_idm throws InvalidOperationException
''' until it is assigned, so a record made with the parameterless constructor must set it first.
''' </summary>
Private _NumProc_idm As Nullable(Of Integer)
	Public Overridable Property NumProc_idm() As Integer
        Get
            ' Example: after New ItensDevolucaoMaterialInfo(), setting NumProc_idm = 7 makes this
            ' return 7; before that, .Value throws.
            NumProc_idm = _NumProc_idm.Value
        End Get
        Set(ByVal value As Integer)
            _NumProc_idm = value
		End Set
	End Property

Private _ValDiferenca_idm As Double
	Public Overridable Property ValDiferenca_idm() As Double
        Get
            ValDiferenca_idm = _ValDiferenca_idm
        End Get
        Set(ByVal value As Double)
            _ValDiferenca_idm = value
		End Set
	End Property


	''' <summary>
	''' The helper is created on the first call and cached per instance, never reset.
	''' </summary>
	Public Function ColumnNames() As _ItensDevolucaoMaterial.ItensDevolucaoMaterialColumnNames
		If _ItensDevolucaoMaterialColumnNames Is Nothing Then
			_ItensDevolucaoMaterialColumnNames = New _ItensDevolucaoMaterial.ItensDevolucaoMaterialColumnNames
		End If
		Return _ItensDevolucaoMaterialColumnNames
	End Function

	Private _ItensDevolucaoMaterialColumnNames As _ItensDevolucaoMaterial.ItensDevolucaoMaterialColumnNames
End Class
