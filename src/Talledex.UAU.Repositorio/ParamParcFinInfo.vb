' Carries five parameter values as a plain data object that inherits Info and is exposed to COM.
' Values come in either through the five-argument constructor, which routes each one through its
' Overridable property, or through the setters after the empty constructor. The getters return the
' backing fields unchanged. ColumnNames supplies a column-names object from the ParamParcFin
' contract, built on first use and then reused.
Option Explicit On
Imports Talledex.UAU.DAL
Imports System
Imports _ParamParcFin = Talledex.UAU.ContratoServico.ParamParcFin
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes COM clients see a generated interface listing the public properties and
''' ColumnNames, usable by both early and late binding.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParamParcFinInfo
Inherits Info
#Region "Atributos"
''' <summary>
''' The fields are Protected, so derived classes can read them directly without going through the
''' Overridable properties.
''' </summary>
Protected _NumParam_ppf As Integer
Protected _TipoCusta_ppf As Integer
Protected _DiaVencimento_ppf As Int32
Protected _Competencia_ppf As DateTime
Protected _PadraoCobrancaObra_ppf As Byte
'Acesso a colunas
Private cet As _ParamParcFin.ParamParcFinColumnNames
#End Region

''' <summary>
''' This constructor leaves every field at its type default: zero for the numbers and the Byte, and
''' the DateTime default for Competencia_ppf.
''' </summary>
Public Sub New()
End Sub

Public Sub New(
        ByVal NumParam_ppf As Integer _
        , ByVal TipoCusta_ppf As Integer _
        , ByVal DiaVencimento_ppf As Int32 _
        , ByVal Competencia_ppf As DateTime _
        , ByVal PadraoCobrancaObra_ppf As Byte _
        )
    ' Assigning through the properties rather than the fields means a subclass override of any
    ' setter runs here, before the subclass's own constructor body.
    Me.NumParam_ppf = NumParam_ppf
    Me.TipoCusta_ppf = TipoCusta_ppf
    Me.DiaVencimento_ppf = DiaVencimento_ppf
    Me.Competencia_ppf = Competencia_ppf
    Me.PadraoCobrancaObra_ppf = PadraoCobrancaObra_ppf
End Sub

#Region " Propriedades "


Public Overridable Property NumParam_ppf() As Integer
    Get
        Return _NumParam_ppf
    End Get
    Set(ByVal Value As Integer)
        _NumParam_ppf = Value
    End Set
End Property


Public Overridable Property TipoCusta_ppf() As Integer
    Get
        Return _TipoCusta_ppf
    End Get
    Set(ByVal Value As Integer)

        _TipoCusta_ppf = Value
    End Set
End Property


Public Overridable Property DiaVencimento_ppf() As Int32
    Get
        Return _DiaVencimento_ppf
    End Get
    Set(ByVal Value As Int32)

        _DiaVencimento_ppf = Value
    End Set
End Property


Public Overridable Property Competencia_ppf() As DateTime
    Get
        Return _Competencia_ppf
    End Get
    Set(ByVal Value As DateTime)

        _Competencia_ppf = Value
    End Set
End Property


Public Overridable Property PadraoCobrancaObra_ppf() As Byte
    Get
        Return _PadraoCobrancaObra_ppf
    End Get
    Set(ByVal Value As Byte)

        _PadraoCobrancaObra_ppf = Value
    End Set
End Property


#End Region

''' <summary>
''' The object is created only while cet is still Nothing, so two calls on one instance return two
''' references to the same object.
''' </summary>
Public Function ColumnNames() As _ParamParcFin.ParamParcFinColumnNames
    If cet Is Nothing Then
        cet = New _ParamParcFin.ParamParcFinColumnNames
    End If
    Return cet
End Function
End Class
