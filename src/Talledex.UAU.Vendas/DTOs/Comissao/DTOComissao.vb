' Holds two lists, distribution entries and installment entries, both created empty by the
' constructor. Both are public settable properties that a caller can replace with Nothing. For
' that reason each Adicionar method recreates its list before appending, and each Limpar method
' skips clearing when the list is absent. Dispose only sets a flag, so nothing is released and the
' lists stay usable after disposal.
Imports System.Runtime.InteropServices

Namespace DTOs.Comissao
	<ComClass()>
	Public Class DTOComissao : Implements IDisposable

		Public Sub New()
			Distribuicao = New List(Of DTOComissaoDistribuicao)
			ParcelamentoDistribuicao = New List(Of DTOComissaoParcelamento)
		End Sub

#Region "Member Filter"
		Private _distribuicao As List(Of DTOComissaoDistribuicao)
		Private _parcelamentoDistribuicao As List(Of DTOComissaoParcelamento)

#End Region

#Region "Propriedades"
		Public Property Distribuicao() As List(Of DTOComissaoDistribuicao)
			Get
				Return _distribuicao
			End Get
			Set(value As List(Of DTOComissaoDistribuicao))
				_distribuicao = value
			End Set
		End Property

		Public Property ParcelamentoDistribuicao() As List(Of DTOComissaoParcelamento)
			Get
				Return _parcelamentoDistribuicao
			End Get
			Set(value As List(Of DTOComissaoParcelamento))
				_parcelamentoDistribuicao = value
			End Set
		End Property

		Public Sub LimparDistribuicao()
			Try
				If Not IsNothing(Distribuicao) Then
					Distribuicao.Clear()
				End If
			Catch ex As Exception
				' Throw with no argument rethrows the caught exception with its stack trace
				' intact; these Try blocks add no handling.
				Throw
			End Try
		End Sub

		Public Sub AdicionarDistribuicao(distribuicao As DTOComissaoDistribuicao)
			Try
				' Me is needed because the parameter name distribuicao hides the property of the
				' same name.
				If IsNothing(Me.Distribuicao) Then
					Me.Distribuicao = New List(Of DTOComissaoDistribuicao)()
				End If
				Me.Distribuicao.Add(distribuicao)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		Public Sub LimparParcelamentoDistribuicao()
			Try
				If Not IsNothing(ParcelamentoDistribuicao) Then
					ParcelamentoDistribuicao.Clear()
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub

		Public Sub AdicionarParcelamentoDistribuicao(parcelamento As DTOComissaoParcelamento)
			Try
				If IsNothing(ParcelamentoDistribuicao) Then
					ParcelamentoDistribuicao = New List(Of DTOComissaoParcelamento)()
				End If
				ParcelamentoDistribuicao.Add(parcelamento)
			Catch ex As Exception
				Throw
			End Try
		End Sub
#End Region

#Region "IDisposable Support"
		Private disposedValue As Boolean

		Protected Overridable Sub Dispose(disposing As Boolean)
			If Not Me.disposedValue Then
				' The disposing argument is not read; repeated calls leave the flag True and do
				' nothing else.
				disposedValue = True
			End If
		End Sub
		
		Public Sub Dispose() Implements IDisposable.Dispose
			Dispose(True)
			GC.SuppressFinalize(Me)
		End Sub
#End Region
	End Class
End Namespace
