' Implements the VendasWorkSpace contract by handing out socket-backed clients for sales
' calculation, bank collection and the two demonstrative reports, so callers reach each area
' through these properties instead of building clients themselves.
Imports UAU.VendasProxy.CalculoParcela
Imports UAU.VendasProxy.ParcelasTempProxy
''' <summary>
''' Exposes one socket client per area, created with this instance; each property returns that same
''' object every time.
''' </summary>
Public Class VendasWorkSpaceProxy
    Implements ParcelasTempProxy.VendasWorkSpace

    ''' <summary>
    ''' Field initializers run before any constructor code, so each getter below already has a
    ''' client to return.
    ''' </summary>
    Private _calculoVendas As CalculoVendasSocketClient = New CalculoVendasSocketClient
    Private _relDemonstrativo As RelDemonstrativoSocketClient = New RelDemonstrativoSocketClient
    Private _relDemonstrativoIRPF As RelDemonstrativoIRPFSocketClient = New RelDemonstrativoIRPFSocketClient
    Private _cobrancaBancaria As CobrancaBancariaSocketClient = New CobrancaBancariaSocketClient


    Public ReadOnly Property Cache As CacheVendas Implements ParcelasTempProxy.VendasWorkSpace.Cache
        Get

        End Get
    End Property
    Public ReadOnly Property CalculoVendas As ParcelasTempProxy.CalculoVendas Implements ParcelasTempProxy.VendasWorkSpace.CalculoVendas
        Get
            ' The concrete client is returned through the ParcelasTempProxy.CalculoVendas
            ' interface type, so callers see only that interface's members.
            Return _calculoVendas
        End Get
    End Property


    Public ReadOnly Property CobrancaBancaria As CobrancaBancaria Implements ParcelasTempProxy.VendasWorkSpace.CobrancaBancaria
        Get
            Return _cobrancaBancaria
        End Get
    End Property

    Public ReadOnly Property RelDemonstrativo As RelDemonstrativo Implements ParcelasTempProxy.VendasWorkSpace.RelDemonstrativo
        Get
            Return _relDemonstrativo
        End Get
    End Property


    Public ReadOnly Property RelDemonstrativoIRPF As RelDemonstrativoIRPF Implements ParcelasTempProxy.VendasWorkSpace.RelDemonstrativoIRPF
        Get
            Return _relDemonstrativoIRPF
        End Get
    End Property
End Class
