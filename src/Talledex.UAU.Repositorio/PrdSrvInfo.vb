' Holds one row of seventeen column values as a DAL.Info-derived property bag with Protected
' fields and Overridable properties. Data enters through the full constructor, which assigns every
' argument via its property, or through setters after the parameterless constructor. Status_psc,
' Anexos_psc, NumApi_psc, NumCsf_psc and NumToinf_psc are Nullable-backed and throw on read until
' set. NumProd_psc, AtInat_psc and Atividade_psc are plain values that read 0 when unset, and the
' strings read Nothing. ColumnNames returns a per-instance, lazily built PrdSrv-specific
' column-name object.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual generates a dual COM class interface so COM clients can bind to these public
''' properties.
''' </summary>
<Runtime.InteropServices.ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PrdSrvInfo
      Inherits DAL.Info
      
#Region "Variables"
      ''' <summary>
      ''' The fields are Protected, so derived classes can write them directly, bypassing the
      ''' Overridable setters.
      ''' </summary>
      Protected _NumProd_psc As Int32
      Protected _Descricao_psc As String
      Protected _Unidade_psc As String
      Protected _TabPer_psc As String
      ''' <summary>
      ''' Nullable fields such as this one start empty, and their getters throw
      ''' InvalidOperationException until a value is stored.
      ''' </summary>
      Protected _Status_psc As System.Nullable(Of Byte)
      Protected _UsrCad_psc As String
      ''' <summary>
      ''' AtInat_psc and Atividade_psc are plain Bytes, so they read 0 on an unset instance.
      ''' Status_psc and Anexos_psc are Nullable and throw instead.
      ''' </summary>
      Protected _AtInat_psc As Byte
      Protected _Obs_psc As String
      Protected _Anexos_psc As System.Nullable(Of Byte)
      Protected _NCM_psc As String
      Protected _TipoUnidade_psc As String
      ''' <summary>
      ''' NumApi_psc is Nullable(Of Int16), limited to -32768 through 32767 once set.
      ''' </summary>
      Protected _NumApi_psc As System.Nullable(Of Int16)
      Protected _Atividade_psc As Byte
      Protected _CEST_psc As String
      Protected _NumCsf_psc As System.Nullable(Of Int32)
      Protected _NumToinf_psc As System.Nullable(Of Int32)
      Protected _ContratoFinanciamento_psc As String
#End Region

#Region "Constructors"
      ''' <summary>
      ''' Leaves the five Nullable fields empty, so their properties must be set before they are
      ''' read.
      ''' </summary>
      Public Sub New()
      End Sub

      ''' <summary>
      ''' Nullable columns are passed as plain values, so an instance built here has every field
      ''' filled. For example, passing NumCsf_psc = 7 makes NumCsf_psc read 7 immediately.
      ''' </summary>
      Public Sub New(ByVal NumProd_psc As Int32, ByVal Descricao_psc As String, ByVal Unidade_psc As String, ByVal TabPer_psc As String, ByVal Status_psc As Byte, ByVal UsrCad_psc As String, ByVal AtInat_psc As Byte, ByVal Obs_psc As String, ByVal Anexos_psc As Byte, ByVal NCM_psc As String, ByVal TipoUnidade_psc As String, ByVal NumApi_psc As Int16, ByVal Atividade_psc As Byte, ByVal CEST_psc As String, ByVal NumCsf_psc As Int32, ByVal NumToinf_psc As Int32, ByVal ContratoFinanciamento_psc As String)
         ' Me. names the property and the bare name names the parameter. Going through the
         ' properties lets subclass overrides see each value.
         Me.NumProd_psc = NumProd_psc
         Me.Descricao_psc = Descricao_psc
         Me.Unidade_psc = Unidade_psc
         Me.TabPer_psc = TabPer_psc
         Me.Status_psc = Status_psc
         Me.UsrCad_psc = UsrCad_psc
         Me.AtInat_psc = AtInat_psc
         Me.Obs_psc = Obs_psc
         Me.Anexos_psc = Anexos_psc
         Me.NCM_psc = NCM_psc
         Me.TipoUnidade_psc = TipoUnidade_psc
         Me.NumApi_psc = NumApi_psc
         Me.Atividade_psc = Atividade_psc
         Me.CEST_psc = CEST_psc
         Me.NumCsf_psc = NumCsf_psc
         Me.NumToinf_psc = NumToinf_psc
         Me.ContratoFinanciamento_psc = ContratoFinanciamento_psc
      End Sub
#End Region

#Region "Properties"
      Public Overridable Property NumProd_psc() As Int32
         Get
            Return _NumProd_psc
         End Get
         Set
            _NumProd_psc = Value
         End Set
      End Property


      Public Overridable Property Descricao_psc() As String
         Get
            Return _Descricao_psc
         End Get
         Set
            _Descricao_psc = Value
         End Set
      End Property


      Public Overridable Property Unidade_psc() As String
         Get
            Return _Unidade_psc
         End Get
         Set
            _Unidade_psc = Value
         End Set
      End Property


      Public Overridable Property TabPer_psc() As String
         Get
            Return _TabPer_psc
         End Get
         Set
            _TabPer_psc = Value
         End Set
      End Property


      ''' <summary>
      ''' The setter always stores a filled Nullable, so once Status_psc has been set, it cannot
      ''' become empty again through this property.
      ''' </summary>
      Public Overridable Property Status_psc() As Byte
         Get
            Return _Status_psc.Value
         End Get
         Set
            _Status_psc = New System.Nullable(Of Byte)(Value)
         End Set
      End Property


      Public Overridable Property UsrCad_psc() As String
         Get
            Return _UsrCad_psc
         End Get
         Set
            _UsrCad_psc = Value
         End Set
      End Property


      Public Overridable Property AtInat_psc() As Byte
         Get
            Return _AtInat_psc
         End Get
         Set
            _AtInat_psc = Value
         End Set
      End Property


      Public Overridable Property Obs_psc() As String
         Get
            Return _Obs_psc
         End Get
         Set
            _Obs_psc = Value
         End Set
      End Property


      Public Overridable Property Anexos_psc() As Byte
         Get
            Return _Anexos_psc.Value
         End Get
         Set
            _Anexos_psc = New System.Nullable(Of Byte)(Value)
         End Set
      End Property


      Public Overridable Property NCM_psc() As String
         Get
            Return _NCM_psc
         End Get
         Set
            _NCM_psc = Value
         End Set
      End Property


      Public Overridable Property TipoUnidade_psc() As String
         Get
            Return _TipoUnidade_psc
         End Get
         Set
            _TipoUnidade_psc = Value
         End Set
      End Property


      Public Overridable Property NumApi_psc() As Int16
         Get
            Return _NumApi_psc.Value
         End Get
         Set
            _NumApi_psc = New System.Nullable(Of Int16)(Value)
         End Set
      End Property


      Public Overridable Property Atividade_psc() As Byte
         Get
            Return _Atividade_psc
         End Get
         Set
            _Atividade_psc = Value
         End Set
      End Property


      Public Overridable Property CEST_psc() As String
         Get
            Return _CEST_psc
         End Get
         Set
            _CEST_psc = Value
         End Set
      End Property


      ''' <summary>
      ''' NumCsf_psc and NumToinf_psc are independent Nullable(Of Int32) fields. On a fresh
      ''' instance, each getter throws until its own setter runs.
      ''' </summary>
      Public Overridable Property NumCsf_psc() As Int32
         Get
            Return _NumCsf_psc.Value
         End Get
         Set
            _NumCsf_psc = New System.Nullable(Of Int32)(Value)
         End Set
      End Property


      Public Overridable Property NumToinf_psc() As Int32
         Get
            Return _NumToinf_psc.Value
         End Get
         Set
            _NumToinf_psc = New System.Nullable(Of Int32)(Value)
         End Set
      End Property


      Public Overridable Property ContratoFinanciamento_psc() As String
         Get
            Return _ContratoFinanciamento_psc
         End Get
         Set
            _ContratoFinanciamento_psc = Value
         End Set
      End Property
#End Region

#Region "ColumnNames"
      ''' <summary>
      ''' Remains Nothing until the first ColumnNames call on this instance.
      ''' </summary>
      Private _cn As _PrdSrv.PrdSrvColumnNames

      ''' <summary>
      ''' Shadows hides any inherited ColumnNames, so only a PrdSrvInfo-typed reference reaches this
      ''' version.
      ''' </summary>
      Public Shadows Function ColumnNames() As _PrdSrv.PrdSrvColumnNames
         ' Creates the object on the first call and returns the same reference on every later call
         ' for this instance.
         If _cn Is Nothing Then
            _cn = New _PrdSrv.PrdSrvColumnNames
         End If
         Return _cn
      End Function
#End Region

End Class
