' Holds the ten values of one HistJustExtrapolamentoLFF record as Overridable get/set properties
' over Protected fields, with no validation or arithmetic. The quantities, balance and consumed
' percentage are stored exactly as supplied rather than derived from one another. Callers fill an
' instance either through New() and the setters, or through the full constructor, which routes
' each value through its property. ColumnNames returns a per-instance cached
' HistJustExtrapolamentoLFFColumnNames.
Option Explicit On
Option Strict On

Imports Talledex.UAU.DAL
Imports System

''' <summary>
''' AutoDual exposes the public members to COM as a dual interface, so member changes alter what
''' early-bound COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistJustExtrapolamentoLFFInfo
    Inherits DAL.Info

#Region "Variables"

    ''' <summary>
    ''' These fields are Protected rather than Private, so a subclass can write them directly and
    ''' bypass any setter override. All of them are non-nullable, so unset values read as 0.
    ''' </summary>
    Protected _Num_histEx As Int32
    Protected _NumIcfo_histEx As Int32
    Protected _NumJusAp_histEx As Int32
    ''' <summary>
    ''' The four Doubles below are independent. Saldo_histEx and PorcConsumida_histEx are never
    ''' recomputed when the orcado, vinculado or extrapolado values change, so callers must keep
    ''' them consistent.
    ''' </summary>
    Protected _QtdeValorOrcado_histEx As Double
    Protected _QtdeValorVinculado_histEx As Double
    Protected _QtdeValorExtrapolado_histEx As Double
    Protected _Saldo_histEx As Double
    Protected _PorcConsumida_histEx As Double
    ''' <summary>
    ''' TipoControle_histEx and Origem_histEx are Bytes, 0 to 255, and this class does not check
    ''' their values.
    ''' </summary>
    Protected _TipoControle_histEx As Byte
    Protected _Origem_histEx As Byte

#End Region


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Ten positional parameters, with six adjacent Doubles that can be swapped without a compile
    ''' error. Named arguments keep a call matched to this order.
    ''' </summary>
    Public Sub New(ByVal Num_histEx As Int32, ByVal NumIcfo_histEx As Int32, ByVal NumJusAp_histEx As Int32, ByVal QtdeValorOrcado_histEx As Double, ByVal QtdeValorVinculado_histEx As Double, ByVal QtdeValorExtrapolado_histEx As Double, ByVal Saldo_histEx As Double, ByVal PorcConsumida_histEx As Double, ByVal TipoControle_histEx As Byte, ByVal Origem_histEx As Byte)
        ' Goes through the Overridable properties, so a subclass setter override runs during
        ' construction.
        Me.Num_histEx = Num_histEx
        Me.NumIcfo_histEx = NumIcfo_histEx
        Me.NumJusAp_histEx = NumJusAp_histEx
        Me.QtdeValorOrcado_histEx = QtdeValorOrcado_histEx
        Me.QtdeValorVinculado_histEx = QtdeValorVinculado_histEx
        Me.QtdeValorExtrapolado_histEx = QtdeValorExtrapolado_histEx
        Me.Saldo_histEx = Saldo_histEx
        Me.PorcConsumida_histEx = PorcConsumida_histEx
        Me.TipoControle_histEx = TipoControle_histEx
        Me.Origem_histEx = Origem_histEx
    End Sub

#Region "Propriedades"

    Public Overridable Property Num_histEx() As Int32
        Get
            Return _Num_histEx
        End Get
        Set(ByVal Value As Int32)
            _Num_histEx = Value
        End Set
    End Property

    Public Overridable Property NumIcfo_histEx() As Int32
        Get
            Return _NumIcfo_histEx
        End Get
        Set(ByVal Value As Int32)
            _NumIcfo_histEx = Value
        End Set
    End Property

    Public Overridable Property NumJusAp_histEx() As Int32
        Get
            Return _NumJusAp_histEx
        End Get
        Set(ByVal Value As Int32)
            _NumJusAp_histEx = Value
        End Set
    End Property

    Public Overridable Property QtdeValorOrcado_histEx() As Double
        Get
            Return _QtdeValorOrcado_histEx
        End Get
        Set(ByVal Value As Double)
            _QtdeValorOrcado_histEx = Value
        End Set
    End Property

    Public Overridable Property QtdeValorVinculado_histEx() As Double
        Get
            Return _QtdeValorVinculado_histEx
        End Get
        Set(ByVal Value As Double)
            _QtdeValorVinculado_histEx = Value
        End Set
    End Property

    Public Overridable Property QtdeValorExtrapolado_histEx() As Double
        Get
            Return _QtdeValorExtrapolado_histEx
        End Get
        Set(ByVal Value As Double)
            _QtdeValorExtrapolado_histEx = Value
        End Set
    End Property

    Public Overridable Property Saldo_histEx() As Double
        Get
            Return _Saldo_histEx
        End Get
        Set(ByVal Value As Double)
            _Saldo_histEx = Value
        End Set
    End Property

    Public Overridable Property PorcConsumida_histEx() As Double
        Get
            Return _PorcConsumida_histEx
        End Get
        Set(ByVal Value As Double)
            _PorcConsumida_histEx = Value
        End Set
    End Property

    Public Overridable Property TipoControle_histEx() As Byte
        Get
            Return _TipoControle_histEx
        End Get
        Set(ByVal Value As Byte)
            _TipoControle_histEx = Value
        End Set
    End Property

    Public Overridable Property Origem_histEx() As Byte
        Get
            Return _Origem_histEx
        End Get
        Set(ByVal Value As Byte)
            _Origem_histEx = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Shadows hides any inherited ColumnNames, so a call through a DAL.Info-typed reference
    ''' reaches the inherited member instead.
    ''' </summary>
    Shadows Function ColumnNames() As _HistJustExtrapolamentoLFF.HistJustExtrapolamentoLFFColumnNames
        ' The Static local lives per instance. It is created on the first call and the same object
        ' is returned afterwards.
        Static columnNamesCache As _HistJustExtrapolamentoLFF.HistJustExtrapolamentoLFFColumnNames
        If columnNamesCache Is Nothing Then
            columnNamesCache = New _HistJustExtrapolamentoLFF.HistJustExtrapolamentoLFFColumnNames()
        End If
        Return columnNamesCache
    End Function


End Class
