' Holds a lot record with its pending and confirmed event sets, created up front as new objects so
' both properties are never Nothing unless a caller assigns it.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class LoteEvento
	Inherits _LoteEvento

	Private _EventosPendentes As EventoPendente = New EventoPendente
	Private _EventosConfirmados As EventoConfirmado = New EventoConfirmado

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Loads the lot by primary key, then both event sets for the same lot number.
	''' </summary>
	Public Sub New(ByVal NumeroLote As Integer)
		Me.New()
		Me.LoadByPrimaryKey(NumeroLote)
		_EventosPendentes.ConsultarPorLote(NumeroLote)
		_EventosConfirmados.ConsultarPorLote(NumeroLote)
	End Sub

	Public Property EventosPendentes() As EventoPendente
		Get
			Return _EventosPendentes
		End Get
		Set(ByVal Value As EventoPendente)
			_EventosPendentes = Value
		End Set
	End Property

	Public Property EventosConfirmados() As EventoConfirmado
		Get
			Return _EventosConfirmados
		End Get
		Set(ByVal Value As EventoConfirmado)
			_EventosConfirmados = Value
		End Set
	End Property

End Class
