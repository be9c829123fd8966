' Carries three integer parameter values as a COM-visible data object derived from Info. The
' constructor fills them through their Overridable properties. ColumnNames lazily builds a
' column-names object from the ParamStatusCobExcluida contract and caches it.
Option Explicit On
Imports Talledex.UAU.DAL
Imports _ParamStatusCobExcluida = Talledex.UAU.ContratoServico.ParamStatusCobExcluida
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParamStatusCobExcluidaInfo
Inherits Info
#Region "Atributos"
Protected _NumParam_psce As Integer
Protected _IdParamParcFin_psce As Integer
Protected _IdStatusCobranca_psce As Integer
'Acesso a colunas
Private ceu As _ParamStatusCobExcluida.ParamStatusCobExcluidaColumnNames
#End Region

''' <summary>
''' With this constructor all three integers stay at zero until they are set.
''' </summary>
Public Sub New()
End Sub

Public Sub New(
        ByVal NumParam_psce As Integer _
        , ByVal IdParamParcFin_psce As Integer _
        , ByVal IdStatusCobranca_psce As Integer _
        )
    ' Each assignment goes through an Overridable property, so subclass setter overrides run
    ' during construction.
    Me.NumParam_psce = NumParam_psce
    Me.IdParamParcFin_psce = IdParamParcFin_psce
    Me.IdStatusCobranca_psce = IdStatusCobranca_psce
End Sub

#Region " Propriedades "


Public Overridable Property NumParam_psce() As Integer
    Get
        Return _NumParam_psce
    End Get
    Set(ByVal Value As Integer)

        _NumParam_psce = Value
    End Set
End Property


Public Overridable Property IdParamParcFin_psce() As Integer
    Get
        Return _IdParamParcFin_psce
    End Get
    Set(ByVal Value As Integer)

        _IdParamParcFin_psce = Value
    End Set
End Property


Public Overridable Property IdStatusCobranca_psce() As Integer
    Get
        Return _IdStatusCobranca_psce
    End Get
    Set(ByVal Value As Integer)

        _IdStatusCobranca_psce = Value
    End Set
End Property


#End Region

''' <summary>
''' ceu is created on the first call, and the same instance is returned on every later call for this
''' object.
''' </summary>
Public Function ColumnNames() As _ParamStatusCobExcluida.ParamStatusCobExcluidaColumnNames
    If ceu Is Nothing Then
        ceu = New _ParamStatusCobExcluida.ParamStatusCobExcluidaColumnNames
    End If
    Return ceu
End Function
End Class
