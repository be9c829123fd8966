' Carries one record's values as typed fields with overridable get/set properties. It is filled
' either one field at a time after the empty constructor, or all at once through the full
' constructor, which routes every argument through those properties. Only the last field is
' Nullable: the others read as their type defaults until assigned, while NumIsap_hsi throws on
' read until it is set. ColumnNames gives each instance one column-name object, created on first
' request.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistoricoAlteracaoSIInfo
Inherits Info
#Region "Member Variables"
Private _Empresa_hsi As Int16
Private _Obra_hsi As String
Private _Prod_hsi As Int32
Private _Contrato_hsi As Int32
Private _Item_hsi As String
Private _Comp_hsi As String
Private _Ins_hsi As String
Private _Mes_hsi As DateTime
Private _Num_hsi As Int32
Private _DataAlt_hsi As DateTime
''' <summary>
''' This and the amounts below are Double, so they are binary floating point. A value such as 0.1 is
''' stored only approximately, and sums or equality checks may differ in the last digits from exact
''' decimal arithmetic.
''' </summary>
Private _ValorSiAnt_hsi As Double
Private _ValorSiAtual_hsi As Double
Private _UsrAlt_hsi As String
Private _Origem_hsi As Byte
Private _QtdeServAnt_hsi As Double
Private _CoefAnt_hsi As Double
Private _PrecoAnt_hsi As Double
Private _ProdEqAnt_hsi As Int32
''' <summary>
''' The only Nullable field of the class. It stays empty until NumIsap_hsi is assigned, and the
''' property offers no way to make it empty again.
''' </summary>
Private _NumIsap_hsi As Nullable(Of Int32)
#End Region
#Region "Constructors"
''' <summary>
''' Leaves _NumIsap_hsi without a value and the other fields at 0, Nothing or DateTime.MinValue.
''' </summary>
Sub New()
End Sub
''' <summary>
''' Sets each field through its overridable property, so derived overrides run here too. NumIsap_hsi
''' always receives a value, even 0, because the parameter is a plain Int32.
''' </summary>
Sub New(ByVal Empresa_hsi As Int16, ByVal Obra_hsi As String, ByVal Prod_hsi As Int32, ByVal Contrato_hsi As Int32, ByVal Item_hsi As String, ByVal Comp_hsi As String, ByVal Ins_hsi As String, ByVal Mes_hsi As DateTime, ByVal Num_hsi As Int32, ByVal DataAlt_hsi As DateTime, ByVal ValorSiAnt_hsi As Double, ByVal ValorSiAtual_hsi As Double, ByVal UsrAlt_hsi As String, ByVal Origem_hsi As Byte, ByVal QtdeServAnt_hsi As Double, ByVal CoefAnt_hsi As Double, ByVal PrecoAnt_hsi As Double, ByVal ProdEqAnt_hsi As Int32, ByVal NumIsap_hsi As Int32)
  Me.Empresa_hsi = Empresa_hsi
  Me.Obra_hsi = Obra_hsi
  Me.Prod_hsi = Prod_hsi
  Me.Contrato_hsi = Contrato_hsi
  Me.Item_hsi = Item_hsi
  Me.Comp_hsi = Comp_hsi
  Me.Ins_hsi = Ins_hsi
  Me.Mes_hsi = Mes_hsi
  Me.Num_hsi = Num_hsi
  Me.DataAlt_hsi = DataAlt_hsi
  Me.ValorSiAnt_hsi = ValorSiAnt_hsi
  Me.ValorSiAtual_hsi = ValorSiAtual_hsi
  Me.UsrAlt_hsi = UsrAlt_hsi
  Me.Origem_hsi = Origem_hsi
  Me.QtdeServAnt_hsi = QtdeServAnt_hsi
  Me.CoefAnt_hsi = CoefAnt_hsi
  Me.PrecoAnt_hsi = PrecoAnt_hsi
  Me.ProdEqAnt_hsi = ProdEqAnt_hsi
  Me.NumIsap_hsi = NumIsap_hsi
End Sub
#End Region
#Region "Campos"
  Public Overridable Property Empresa_hsi() As Int16
    Get 
      Return _Empresa_hsi
    End Get 
    Set(ByVal Value As Int16)
  _Empresa_hsi = Value
    End Set
  End Property
  
  Public Overridable Property Obra_hsi() As String
    Get 
      Return _Obra_hsi
    End Get 
    Set(ByVal Value As String)
  _Obra_hsi = Value
    End Set
  End Property
  
  Public Overridable Property Prod_hsi() As Int32
    Get 
      Return _Prod_hsi
    End Get 
    Set(ByVal Value As Int32)
  _Prod_hsi = Value
    End Set
  End Property
  
  Public Overridable Property Contrato_hsi() As Int32
    Get 
      Return _Contrato_hsi
    End Get 
    Set(ByVal Value As Int32)
  _Contrato_hsi = Value
    End Set
  End Property
  
  Public Overridable Property Item_hsi() As String
    Get 
      Return _Item_hsi
    End Get 
    Set(ByVal Value As String)
  _Item_hsi = Value
    End Set
  End Property
  
  Public Overridable Property Comp_hsi() As String
    Get 
      Return _Comp_hsi
    End Get 
    Set(ByVal Value As String)
  _Comp_hsi = Value
    End Set
  End Property
  
  Public Overridable Property Ins_hsi() As String
    Get 
      Return _Ins_hsi
    End Get 
    Set(ByVal Value As String)
  _Ins_hsi = Value
    End Set
  End Property
  
  Public Overridable Property Mes_hsi() As DateTime
    Get 
      Return _Mes_hsi
    End Get 
    Set(ByVal Value As DateTime)
  _Mes_hsi = Value
    End Set
  End Property
  
  Public Overridable Property Num_hsi() As Int32
    Get 
      Return _Num_hsi
    End Get 
    Set(ByVal Value As Int32)
  _Num_hsi = Value
    End Set
  End Property
  
  Public Overridable Property DataAlt_hsi() As DateTime
    Get 
      Return _DataAlt_hsi
    End Get 
    Set(ByVal Value As DateTime)
  _DataAlt_hsi = Value
    End Set
  End Property
  
  Public Overridable Property ValorSiAnt_hsi() As Double
    Get 
      Return _ValorSiAnt_hsi
    End Get 
    Set(ByVal Value As Double)
  _ValorSiAnt_hsi = Value
    End Set
  End Property
  
  Public Overridable Property ValorSiAtual_hsi() As Double
    Get 
      Return _ValorSiAtual_hsi
    End Get 
    Set(ByVal Value As Double)
  _ValorSiAtual_hsi = Value
    End Set
  End Property
  
  Public Overridable Property UsrAlt_hsi() As String
    Get 
      Return _UsrAlt_hsi
    End Get 
    Set(ByVal Value As String)
  _UsrAlt_hsi = Value
    End Set
  End Property
  
  Public Overridable Property Origem_hsi() As Byte
    Get 
      Return _Origem_hsi
    End Get 
    Set(ByVal Value As Byte)
  _Origem_hsi = Value
    End Set
  End Property
  
  Public Overridable Property QtdeServAnt_hsi() As Double
    Get 
      Return _QtdeServAnt_hsi
    End Get 
    Set(ByVal Value As Double)
  _QtdeServAnt_hsi = Value
    End Set
  End Property
  
  Public Overridable Property CoefAnt_hsi() As Double
    Get 
      Return _CoefAnt_hsi
    End Get 
    Set(ByVal Value As Double)
  _CoefAnt_hsi = Value
    End Set
  End Property
  
  Public Overridable Property PrecoAnt_hsi() As Double
    Get 
      Return _PrecoAnt_hsi
    End Get 
    Set(ByVal Value As Double)
  _PrecoAnt_hsi = Value
    End Set
  End Property
  
  Public Overridable Property ProdEqAnt_hsi() As Int32
    Get 
      Return _ProdEqAnt_hsi
    End Get 
    Set(ByVal Value As Int32)
  _ProdEqAnt_hsi = Value
    End Set
  End Property
  
  Public Overridable Property NumIsap_hsi() As Int32
    Get 
      ' Throws InvalidOperationException when _NumIsap_hsi has no value, which is the state the
      ' empty constructor leaves.
      Return _NumIsap_hsi.Value
    End Get 
    Set(ByVal Value As Int32)
  _NumIsap_hsi = Value
    End Set
  End Property
#End Region

#Region "Column Names"
  ''' <summary>
  ''' Creates the column-name object once per instance, on the first call, and returns the cached
  ''' one afterwards.
  ''' </summary>
  Public Function ColumnNames() As _HistoricoAlteracaoSI.HistoricoAlteracaoSIColumnNames
    If (_columnNames Is Nothing) Then _columnNames = New _HistoricoAlteracaoSI.HistoricoAlteracaoSIColumnNames()
    Return _columnNames
  End Function
  Private _columnNames As _HistoricoAlteracaoSI.HistoricoAlteracaoSIColumnNames
#End Region

End Class
