' Keeps a Short company value, an Obra text and an Integer number, together with the registering
' user and date, as plain properties that ComClass exposes to COM. There is no validation and no
' derived state. Unset numbers read as zero, strings as Nothing and DataDeCadastro as
' Date.MinValue. Dispose only records that it was called.
Imports System.Runtime.InteropServices

Namespace DTOs
<ComClass()>
    Public Class DTOAssistenteVendaVinculada
        Implements IDisposable
        ''' <summary>
        ''' Empresa is Short while Numero is Integer. A value such as 40000 fits Numero but
        ''' overflows on conversion into Empresa.
        ''' </summary>
        Private _Empresa As Short 'int16
        Private _Obra As String
        ''' <summary>
        ''' The field is spelled _NUmero but exposed as Numero. Only the property name is visible to
        ''' COM and .NET callers, so the field can be renamed without affecting them.
        ''' </summary>
        Private _NUmero As Integer 'int32
        Private _UsuarioDeCadastro As String
        Private _DataDeCadastro As Date

        Property Empresa As Short
            Get
                Return _Empresa
            End Get
            Set(ByVal value As Short)
                _Empresa = value
            End Set
        End Property

        Property Obra As String
            Get
                Return _Obra
            End Get
            Set(ByVal value As String)
                _Obra = value
            End Set
        End Property

        Property Numero As Integer
            Get
                Return _NUmero
            End Get
            Set(ByVal value As Integer)
                _NUmero = value
            End Set
        End Property

        Property UsuarioDeCadastro As String
            Get
                Return _UsuarioDeCadastro
            End Get
            Set(ByVal value As String)
                _UsuarioDeCadastro = value
            End Set
        End Property

        Property DataDeCadastro As Date
            Get
                Return _DataDeCadastro
            End Get
            Set(ByVal value As Date)
                _DataDeCadastro = value
            End Set
        End Property
#Region "IDisposable Support"
        Private disposedValue As Boolean ' Para detectar chamadas redundantes

        ''' <summary>
        ''' Sets disposedValue on every call and releases nothing, so the properties remain readable
        ''' after Dispose.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                End If
            End If
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub
#End Region
    End Class
End Namespace
