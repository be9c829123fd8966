' Holds 12 values in private fields, each behind an Overridable property that only reads or writes
' it. Every field is non-nullable, so any property can be read at any time and returns its type's
' default if unset. Callers fill the object through the positional constructor or the setters.
' ColumnNames supplies a per-instance cached column-names object.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports _ItemProcSiIntegracao

''' <summary>
''' The COM-visible dual interface follows the public member list, so member changes alter it.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ItemProcSiIntegracaoInfo
   Inherits Info

   #Region " Fields "

   Private _Empresa_itsi As Int16
   Private _NumProc_itsi As Int32
   Private _Obra_itsi As String
   Private _InsumoProc_itsi As String
   Private _Item_itsi As String
   Private _Prod_itsi As Int32
   Private _Contrato_itsi As Int32
   ''' <summary>
   ''' Serv_itsi sits in the position that ItemProcSIInfo gives to Comp_itsi. Code copying between
   ''' the two types must map these fields by name, not by position.
   ''' </summary>
   Private _Serv_itsi As String
   Private _InsumoPL_itsi As String
   Private _PLMes_itsi As DateTime
   Private _Qtde_itsi As Double
   Private _Preco_itsi As Double

   #End Region

   #Region " Constructors "

   ''' <summary>
   ''' Fields keep defaults: 0 for numbers, Nothing for strings and DateTime.MinValue for
   ''' PLMes_itsi.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Parameter order puts NumProc_itsi before Obra_itsi, unlike ItemProcSIInfo. Positional callers
   ''' must follow this exact order. Assignments pass through the Overridable setters.
   ''' </summary>
   Public Sub New( _
    ByVal Empresa_itsi As Int16, _
    ByVal NumProc_itsi As Int32, _
    ByVal Obra_itsi As String, _
    ByVal InsumoProc_itsi As String, _
    ByVal Item_itsi As String, _
    ByVal Prod_itsi As Int32, _
    ByVal Contrato_itsi As Int32, _
    ByVal Serv_itsi As String, _
    ByVal InsumoPL_itsi As String, _
    ByVal PLMes_itsi As DateTime, _
    ByVal Qtde_itsi As Double, _
    ByVal Preco_itsi As Double)
      Me.Empresa_itsi = Empresa_itsi
      Me.NumProc_itsi = NumProc_itsi
      Me.Obra_itsi = Obra_itsi
      Me.InsumoProc_itsi = InsumoProc_itsi
      Me.Item_itsi = Item_itsi
      Me.Prod_itsi = Prod_itsi
      Me.Contrato_itsi = Contrato_itsi
      Me.Serv_itsi = Serv_itsi
      Me.InsumoPL_itsi = InsumoPL_itsi
      Me.PLMes_itsi = PLMes_itsi
      Me.Qtde_itsi = Qtde_itsi
      Me.Preco_itsi = Preco_itsi
   End Sub

   #End Region

   #Region " Public Properties "

   Public Overridable Property Empresa_itsi() As Int16
      Get
         Return _Empresa_itsi
      End Get
      Set(ByVal Value As Int16)
         _Empresa_itsi = Value
      End Set
   End Property

   Public Overridable Property NumProc_itsi() As Int32
      Get
         Return _NumProc_itsi
      End Get
      Set(ByVal Value As Int32)
         _NumProc_itsi = Value
      End Set
   End Property

   Public Overridable Property Obra_itsi() As String
      Get
         Return _Obra_itsi
      End Get
      Set(ByVal Value As String)
         _Obra_itsi = Value
      End Set
   End Property

   Public Overridable Property InsumoProc_itsi() As String
      Get
         Return _InsumoProc_itsi
      End Get
      Set(ByVal Value As String)
         _InsumoProc_itsi = Value
      End Set
   End Property

   Public Overridable Property Item_itsi() As String
      Get
         Return _Item_itsi
      End Get
      Set(ByVal Value As String)
         _Item_itsi = Value
      End Set
   End Property

   Public Overridable Property Prod_itsi() As Int32
      Get
         Return _Prod_itsi
      End Get
      Set(ByVal Value As Int32)
         _Prod_itsi = Value
      End Set
   End Property

   Public Overridable Property Contrato_itsi() As Int32
      Get
         Return _Contrato_itsi
      End Get
      Set(ByVal Value As Int32)
         _Contrato_itsi = Value
      End Set
   End Property

   Public Overridable Property Serv_itsi() As String
      Get
         Return _Serv_itsi
      End Get
      Set(ByVal Value As String)
         _Serv_itsi = Value
      End Set
   End Property

   Public Overridable Property InsumoPL_itsi() As String
      Get
         Return _InsumoPL_itsi
      End Get
      Set(ByVal Value As String)
         _InsumoPL_itsi = Value
      End Set
   End Property

   Public Overridable Property PLMes_itsi() As DateTime
      Get
         Return _PLMes_itsi
      End Get
      Set(ByVal Value As DateTime)
         _PLMes_itsi = Value
      End Set
   End Property

   Public Overridable Property Qtde_itsi() As Double
      Get
         Return _Qtde_itsi
      End Get
      Set(ByVal Value As Double)
         _Qtde_itsi = Value
      End Set
   End Property

   Public Overridable Property Preco_itsi() As Double
      Get
         Return _Preco_itsi
      End Get
      Set(ByVal Value As Double)
         _Preco_itsi = Value
      End Set
   End Property

#End Region

   ''' <summary>
   ''' The Static local keeps one column-names object per instance, created on the first call and
   ''' reused afterwards.
   ''' </summary>
   Public Function ColumnNames() As ItemProcSiIntegracaoColumnNames
      Static cachedColumnNames As ItemProcSiIntegracaoColumnNames
      If cachedColumnNames Is Nothing Then
         cachedColumnNames = New ItemProcSiIntegracaoColumnNames
      End If
      Return cachedColumnNames
   End Function

End Class
