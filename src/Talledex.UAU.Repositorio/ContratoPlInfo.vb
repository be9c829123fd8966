' Holds one record with the same code and amount fields as the history type but without its
' history key fields, all behind Overridable properties, plus a DAL column-name object that is
' created on first use and then cached. It is filled by the ten-argument constructor, which writes
' through the properties, or by the setters after New(). The two Double amounts are Nullable and
' are unwrapped with .Value, so they must be assigned before they are read.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContratoPlInfo
   Inherits Info
   Private _Empresa_ContPl As Short
   Private _CodCont_ContPl As Integer
   Private _Obra_ContPl As String
   Private _Ins_ContPl As String
   Private _Serv_ContPl As String
   Private _Item_ContPl As String
   ''' <summary>
   ''' Plain Integer, so an unset product or contract reads as 0 instead of throwing.
   ''' </summary>
   Private _Produto_ContPl As Integer
   Private _Contrato_ContPl As Integer
   ''' <summary>
   ''' Nullable(Of Double): an amount can be absent, but the getter throws on absence instead of
   ''' returning it.
   ''' </summary>
   Private _ValorVinc_ContPl As Nullable(Of Double)
   Private _ValorAprov_ContPl As Nullable(Of Double)
#Region "Construtores"
   ''' <summary>
   ''' Both amounts start with no value, so their getters throw until the setters run.
   ''' </summary>
   Public Sub New()
      MyBase.New()
   End Sub

   ''' <summary>
   ''' The amounts are plain Double parameters, so an object built here always has both set; this
   ''' constructor cannot express an absent amount.
   ''' </summary>
   Public Sub New(ByVal Empresa_ContPl As Short, _
           ByVal CodCont_ContPl As Integer, _
           ByVal Obra_ContPl As String, _
           ByVal Ins_ContPl As String, _
           ByVal Serv_ContPl As String, _
           ByVal Item_ContPl As String, _
           ByVal Produto_ContPl As Integer, _
           ByVal Contrato_ContPl As Integer, _
           ByVal ValorVinc_ContPl As Double, _
           ByVal ValorAprov_ContPl As Double)

      ' Writes through the Overridable properties, so any subclass setter override runs during
      ' construction.
      Me.Empresa_ContPl = Empresa_ContPl
      Me.CodCont_ContPl = CodCont_ContPl
      Me.Obra_ContPl = Obra_ContPl
      Me.Ins_ContPl = Ins_ContPl
      Me.Serv_ContPl = Serv_ContPl
      Me.Item_ContPl = Item_ContPl
      Me.Produto_ContPl = Produto_ContPl
      Me.Contrato_ContPl = Contrato_ContPl
      Me.ValorVinc_ContPl = ValorVinc_ContPl
      Me.ValorAprov_ContPl = ValorAprov_ContPl

    End Sub
#End Region

#Region "Propriedades "

   Public Overridable Property Empresa_ContPl() As Short
      Get
         Return _Empresa_ContPl
      End Get
      Set(ByVal Value As Short)
         _Empresa_ContPl = Value
      End Set
   End Property

   Public Overridable Property CodCont_ContPl() As Integer
      Get
         Return _CodCont_ContPl
      End Get
      Set(ByVal Value As Integer)
         _CodCont_ContPl = Value
      End Set
   End Property

   Public Overridable Property Obra_ContPl() As String
      Get
         Return _Obra_ContPl
      End Get
      Set(ByVal Value As String)
         _Obra_ContPl = Value
      End Set
   End Property

   Public Overridable Property Ins_ContPl() As String
      Get
         Return _Ins_ContPl
      End Get
      Set(ByVal Value As String)
         _Ins_ContPl = Value
      End Set
   End Property

   Public Overridable Property Serv_ContPl() As String
      Get
         Return _Serv_ContPl
      End Get
      Set(ByVal Value As String)
         _Serv_ContPl = Value
      End Set
   End Property

   Public Overridable Property Item_ContPl() As String
      Get
         Return _Item_ContPl
      End Get
      Set(ByVal Value As String)
         _Item_ContPl = Value
      End Set
   End Property

   Public Overridable Property Produto_ContPl() As Integer
      Get
         Return _Produto_ContPl
      End Get
      Set(ByVal Value As Integer)
         _Produto_ContPl = Value
      End Set
   End Property

   Public Overridable Property Contrato_ContPl() As Integer
      Get
         Return _Contrato_ContPl
      End Get
      Set(ByVal Value As Integer)
         _Contrato_ContPl = Value
      End Set
   End Property

   Public Overridable Property ValorVinc_ContPl() As Double
      Get
         ' Throws InvalidOperationException when _ValorVinc_ContPl has no value.
         Return _ValorVinc_ContPl.Value
      End Get
      Set(ByVal Value As Double)
         _ValorVinc_ContPl = Value
      End Set
   End Property

   Public Overridable Property ValorAprov_ContPl() As Double
      Get
         ' Throws InvalidOperationException when _ValorAprov_ContPl has no value.
         Return _ValorAprov_ContPl.Value
      End Get
      Set(ByVal Value As Double)
         _ValorAprov_ContPl = Value
      End Set
   End Property

#End Region

   Private _colunas As _ContratoPl.ContratoPlColumnNames
   Public Function ColumnNames() As _ContratoPl.ContratoPlColumnNames
      ' Lazy creation: one column-name object per instance, built on the first call and returned
      ' on every later call.
      If _colunas Is Nothing Then
         _colunas = New _ContratoPl.ContratoPlColumnNames
      End If
      Return _colunas
   End Function
End Class
