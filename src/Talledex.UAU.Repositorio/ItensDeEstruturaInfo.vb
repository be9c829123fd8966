' A data record of two strings and two Byte values behind Overridable properties, filled by the
' four-argument constructor or by the setters, with ColumnNames returning a helper cached per
' instance. The Byte values are kept in Nullable fields, so unlike the strings they have no
' readable default.
Option Strict Off
Option Explicit On

''' <summary>
''' AutoDual builds a COM interface whose layout follows the public member order, so adding or
''' reordering properties changes it for early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensDeEstruturaInfo
	Inherits Talledex.UAU.DAL.Info


	Public Sub New()
	End Sub

	Public Sub New(ByVal Codigo_cger As String, ByVal Desc_cger As String, ByVal Anexos_Cger As Byte, ByVal AtInat_cger As Byte)

		Me.Codigo_cger = Codigo_cger
		Me.Desc_cger = Desc_cger
		Me.Anexos_Cger = Anexos_Cger
		Me.AtInat_cger = AtInat_cger

	End Sub


	Private _Codigo_cger As String
	Public Overridable Property Codigo_cger() As String
        Get
            Codigo_cger = _Codigo_cger
        End Get
        Set(ByVal value As String)
            _Codigo_cger = value
		End Set
	End Property

Private _Desc_cger As String
	Public Overridable Property Desc_cger() As String
        Get
            Desc_cger = _Desc_cger
        End Get
        Set(ByVal value As String)
            _Desc_cger = value
		End Set
	End Property

''' <summary>
''' Anexos_Cger and AtInat_cger throw InvalidOperationException until assigned. The parameterless
''' constructor leaves both empty; the four-argument one fills them.
''' </summary>
Private _Anexos_Cger As Nullable(Of Byte)
	Public Overridable Property Anexos_Cger() As Byte
        Get
            Anexos_Cger = _Anexos_Cger.Value
        End Get
        Set(ByVal value As Byte)
            ' The Byte converts implicitly to Nullable(Of Byte), so after any assignment the field
            ' has a value, and no member can set it back to empty.
            _Anexos_Cger = value
		End Set
	End Property

Private _AtInat_cger As Nullable(Of Byte)
	Public Overridable Property AtInat_cger() As Byte
        Get
            ' Example: after New ItensDeEstruturaInfo(), reading AtInat_cger throws; after
            ' AtInat_cger = 1 it returns 1.
            AtInat_cger = _AtInat_cger.Value
        End Get
        Set(ByVal value As Byte)
            _AtInat_cger = value
		End Set
	End Property


	''' <summary>
	''' The helper is created on the first call and then reused by this instance.
	''' </summary>
	Public Function ColumnNames() As _ItensDeEstrutura.ItensDeEstruturaColumnNames
		If _ItensDeEstruturaColumnNames Is Nothing Then
			_ItensDeEstruturaColumnNames = New _ItensDeEstrutura.ItensDeEstruturaColumnNames
		End If
		Return _ItensDeEstruturaColumnNames
	End Function

	Private _ItensDeEstruturaColumnNames As _ItensDeEstrutura.ItensDeEstruturaColumnNames
End Class
