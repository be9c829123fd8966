' Holds a group of filter values as plain get/set properties, each reading and writing its own
' private field with no validation, conversion or side effect. Nothing in the class requires
' setting fields in a particular order or links one field to another, so a field never assigned
' keeps its .NET default: False, 0, or Nothing for the string.
Imports System
Namespace MobileIntegration.AplicacaoMaterial.DTOs
    Public Class EstrutFiltroProcessamentoContabil
        Private _blnFiltrosProcTempoReal As Boolean
        Private _blnProcTempoReal As Boolean
        ''' <summary>
        ''' Int32 and Integer are the same 32-bit type, so this field and the ones declared As
        ''' Integer below share one range, up to 2,147,483,647.
        ''' </summary>
        Private _lngNumVenda As Int32
        ''' <summary>
        ''' The string is stored as given, with no trimming or length check, and it reads back as
        ''' Nothing until assigned.
        ''' </summary>
        Private _strObra As String
        ''' <summary>
        ''' Byte holds only 0 to 255. A wider value converted into it outside that range raises an
        ''' OverflowException under Visual Basic's default overflow checking.
        ''' </summary>
        Private _bytTipoTransfBco As Byte
        Private _lngSaidaAplicacaoMaterial As Int32
        Private _lngNumeroProcesso As Integer
        Private _lngNumeroCaixaObra As Integer
        Private _blnProUau As Boolean


        Public Property blnFiltrosProcTempoReal() As Boolean
            Get
                Return _blnFiltrosProcTempoReal
            End Get
            Set(value As Boolean)
                _blnFiltrosProcTempoReal = value
            End Set
        End Property

        Public Property blnProcTempoReal() As Boolean
            Get
                Return _blnProcTempoReal
            End Get
            Set(value As Boolean)
                _blnProcTempoReal = value
            End Set
        End Property

        Public Property lngNumVenda() As Int32
            Get
                Return _lngNumVenda
            End Get
            Set(value As Int32)
                _lngNumVenda = value
            End Set
        End Property

        Public Property strObra() As String
            Get
                Return _strObra
            End Get
            Set(value As String)
                _strObra = value
            End Set
        End Property

        Public Property bytTipoTransfBco() As Byte
            Get
                Return _bytTipoTransfBco
            End Get
            Set(value As Byte)
                _bytTipoTransfBco = value
            End Set
        End Property

        Public Property lngSaidaAplicacaoMaterial() As Int32
            Get
                Return _lngSaidaAplicacaoMaterial
            End Get
            Set(value As Int32)
                _lngSaidaAplicacaoMaterial = value
            End Set
        End Property

        Public Property lngNumeroProcesso() As Integer
            Get
                Return _lngNumeroProcesso
            End Get
            Set(value As Integer)
                ' The setter parameter is declared as value but used here as Value. Visual Basic
                ' identifiers are case-insensitive, so both names refer to the same parameter.
                _lngNumeroProcesso = Value
            End Set
        End Property

        Public Property lngNumeroCaixaObra() As Integer
            Get
                Return _lngNumeroCaixaObra
            End Get
            Set(value As Integer)
                _lngNumeroCaixaObra = Value
            End Set
        End Property

        Public Property blnProUau() As Boolean
            Get
                Return _blnProUau
            End Get
            Set(value As Boolean)
                _blnProUau = Value
            End Set
        End Property

    End Class
End Namespace
