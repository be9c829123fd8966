' Carries one row of eight column values as a DAL.Info-derived property bag. Values come in
' through the full constructor, which sets each property in turn, or through separate setters
' after the parameterless constructor. Qdade_plv, Dini_plv and Dfim_plv are Nullable-backed and
' throw on read until set, while Mes_plv and the integer columns always hold a value. ColumnNames
' caches one PlanVen-specific column-name object per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual generates a dual COM class interface over the public members.
''' </summary>
<Runtime.InteropServices.ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PlanVenInfo
      Inherits DAL.Info
      
#Region "Variables"
      ''' <summary>
      ''' Unlike some other Info classes, these fields are Private, so derived classes must go
      ''' through the Overridable properties to change them.
      ''' </summary>
      Private _Empresa_plv As Int16
      Private _Obra_plv As String
      ''' <summary>
      ''' Mes_plv is a plain DateTime, so an unset instance reads the default Date value instead of
      ''' throwing.
      ''' </summary>
      Private _Mes_plv As DateTime
      Private _Prod_plv As Int32
      Private _Contrato_plv As Int32
      ''' <summary>
      ''' Empty until assigned. For example, reading Qdade_plv on a new PlanVenInfo throws
      ''' InvalidOperationException, but after Qdade_plv = 4.0 it returns 4.0.
      ''' </summary>
      Private _Qdade_plv As System.Nullable(Of Double)
      Private _Dini_plv As System.Nullable(Of DateTime)
      Private _Dfim_plv As System.Nullable(Of DateTime)
#End Region

#Region "Constructors"
      ''' <summary>
      ''' Leaves Qdade_plv, Dini_plv and Dfim_plv empty, so they must be set before they are read.
      ''' </summary>
      Public Sub New()
      End Sub

      ''' <summary>
      ''' All three Nullable columns are passed as plain values, so an instance built here has every
      ''' field filled.
      ''' </summary>
      Public Sub New(ByVal Empresa_plv As Int16, ByVal Obra_plv As String, ByVal Mes_plv As DateTime, ByVal Prod_plv As Int32, ByVal Contrato_plv As Int32, ByVal Qdade_plv As Double, ByVal Dini_plv As DateTime, ByVal Dfim_plv As DateTime)
         Me.Empresa_plv = Empresa_plv
         Me.Obra_plv = Obra_plv
         Me.Mes_plv = Mes_plv
         Me.Prod_plv = Prod_plv
         Me.Contrato_plv = Contrato_plv
         Me.Qdade_plv = Qdade_plv
         Me.Dini_plv = Dini_plv
         Me.Dfim_plv = Dfim_plv
      End Sub
#End Region

#Region "Properties"
      Public Overridable Property Empresa_plv() As Int16
         Get
            Return _Empresa_plv
         End Get
         Set
            _Empresa_plv = Value
         End Set
      End Property


      Public Overridable Property Obra_plv() As String
         Get
            Return _Obra_plv
         End Get
         Set
            _Obra_plv = Value
         End Set
      End Property


      Public Overridable Property Mes_plv() As DateTime
         Get
            Return _Mes_plv
         End Get
         Set
            _Mes_plv = Value
         End Set
      End Property


      Public Overridable Property Prod_plv() As Int32
         Get
            Return _Prod_plv
         End Get
         Set
            _Prod_plv = Value
         End Set
      End Property


      Public Overridable Property Contrato_plv() As Int32
         Get
            Return _Contrato_plv
         End Get
         Set
            _Contrato_plv = Value
         End Set
      End Property


      ''' <summary>
      ''' The setter always stores a filled Nullable, so this property can never set the field back
      ''' to empty.
      ''' </summary>
      Public Overridable Property Qdade_plv() As Double
         Get
            Return _Qdade_plv.Value
         End Get
         Set
            _Qdade_plv = New System.Nullable(Of Double)(Value)
         End Set
      End Property


      ''' <summary>
      ''' Dini_plv and Dfim_plv are set separately, and neither setter checks the other.
      ''' </summary>
      Public Overridable Property Dini_plv() As DateTime
         Get
            Return _Dini_plv.Value
         End Get
         Set
            _Dini_plv = New System.Nullable(Of DateTime)(Value)
         End Set
      End Property


      Public Overridable Property Dfim_plv() As DateTime
         Get
            Return _Dfim_plv.Value
         End Get
         Set
            _Dfim_plv = New System.Nullable(Of DateTime)(Value)
         End Set
      End Property
#End Region

#Region "ColumnNames"
      ''' <summary>
      ''' Stays Nothing until ColumnNames first runs on this instance.
      ''' </summary>
      Private _cn As _PlanVen.PlanVenColumnNames

      ''' <summary>
      ''' Shadows hides any inherited ColumnNames. The object is built on the first call and reused
      ''' on every later call for this instance.
      ''' </summary>
      Public Shadows Function ColumnNames() As _PlanVen.PlanVenColumnNames
         If _cn Is Nothing Then
            _cn = New _PlanVen.PlanVenColumnNames
         End If
         Return _cn
      End Function
#End Region

End Class
