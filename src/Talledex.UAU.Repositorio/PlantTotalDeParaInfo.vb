' Carries one row of nine column values as a DAL.Info-derived property bag. No field is Nullable,
' so every getter returns a value even on an instance that was never filled: strings as Nothing,
' integers as 0, and DataAlt_Pltdp as the default Date. Values come in through the full
' constructor, which assigns each one via its Overridable property, or through setters after the
' parameterless constructor. ColumnNames lazily creates and caches a PlantTotalDePara-specific
' column-name object for the instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes the runtime expose a dual COM class interface for these public members.
''' </summary>
<Runtime.InteropServices.ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PlantTotalDeParaInfo
      Inherits DAL.Info
      
#Region "Variables"
      ''' <summary>
      ''' These fields are Private, so a derived class can change them only through the Overridable
      ''' properties.
      ''' </summary>
      Private _Empresa_pltdp As Int16
      Private _Obra_pltdp As String
      Private _Item_pltdp As String
      Private _Serv_pltdp As String
      Private _Prod_pltdp As Int32
      Private _Contrato_pltdp As Int32
      ''' <summary>
      ''' The mixed suffix casing, _pltdp here and _Pltdp on this and the next two members, has no
      ''' effect on binding, because Visual Basic identifiers are case-insensitive.
      ''' </summary>
      Private _PlanoContas_Pltdp As String
      Private _UsrAlt_Pltdp As String
      ''' <summary>
      ''' DataAlt_Pltdp is a plain DateTime, so it always reads back a value.
      ''' </summary>
      Private _DataAlt_Pltdp As DateTime
#End Region

#Region "Constructors"
      ''' <summary>
      ''' Every property is readable on an instance built this way, because none of the fields is
      ''' Nullable.
      ''' </summary>
      Public Sub New()
      End Sub

      ''' <summary>
      ''' Each parameter has the same name as a property. Inside the body, Me. selects the property
      ''' and the bare name selects the argument.
      ''' </summary>
      Public Sub New(ByVal Empresa_pltdp As Int16, ByVal Obra_pltdp As String, ByVal Item_pltdp As String, ByVal Serv_pltdp As String, ByVal Prod_pltdp As Int32, ByVal Contrato_pltdp As Int32, ByVal PlanoContas_Pltdp As String, ByVal UsrAlt_Pltdp As String, ByVal DataAlt_Pltdp As DateTime)
         ' Assigning through the properties lets an override in a derived class observe or change
         ' each constructor value.
         Me.Empresa_pltdp = Empresa_pltdp
         Me.Obra_pltdp = Obra_pltdp
         Me.Item_pltdp = Item_pltdp
         Me.Serv_pltdp = Serv_pltdp
         Me.Prod_pltdp = Prod_pltdp
         Me.Contrato_pltdp = Contrato_pltdp
         Me.PlanoContas_Pltdp = PlanoContas_Pltdp
         Me.UsrAlt_Pltdp = UsrAlt_Pltdp
         Me.DataAlt_Pltdp = DataAlt_Pltdp
      End Sub
#End Region

#Region "Properties"
      Public Overridable Property Empresa_pltdp() As Int16
         Get
            Return _Empresa_pltdp
         End Get
         Set
            _Empresa_pltdp = Value
         End Set
      End Property


      Public Overridable Property Obra_pltdp() As String
         Get
            Return _Obra_pltdp
         End Get
         Set
            _Obra_pltdp = Value
         End Set
      End Property


      Public Overridable Property Item_pltdp() As String
         Get
            Return _Item_pltdp
         End Get
         Set
            _Item_pltdp = Value
         End Set
      End Property


      Public Overridable Property Serv_pltdp() As String
         Get
            Return _Serv_pltdp
         End Get
         Set
            _Serv_pltdp = Value
         End Set
      End Property


      Public Overridable Property Prod_pltdp() As Int32
         Get
            Return _Prod_pltdp
         End Get
         Set
            _Prod_pltdp = Value
         End Set
      End Property


      Public Overridable Property Contrato_pltdp() As Int32
         Get
            Return _Contrato_pltdp
         End Get
         Set
            _Contrato_pltdp = Value
         End Set
      End Property


      Public Overridable Property PlanoContas_Pltdp() As String
         Get
            Return _PlanoContas_Pltdp
         End Get
         Set
            _PlanoContas_Pltdp = Value
         End Set
      End Property


      Public Overridable Property UsrAlt_Pltdp() As String
         Get
            Return _UsrAlt_Pltdp
         End Get
         Set
            _UsrAlt_Pltdp = Value
         End Set
      End Property


      Public Overridable Property DataAlt_Pltdp() As DateTime
         Get
            Return _DataAlt_Pltdp
         End Get
         Set
            _DataAlt_Pltdp = Value
         End Set
      End Property
#End Region

#Region "ColumnNames"
      ''' <summary>
      ''' Stays Nothing until ColumnNames is first called on this instance.
      ''' </summary>
      Private _cn As _PlantTotalDePara.PlantTotalDeParaColumnNames

      ''' <summary>
      ''' Shadows hides any inherited ColumnNames. The first call creates the object and later calls
      ''' on the instance reuse it.
      ''' </summary>
      Public Shadows Function ColumnNames() As _PlantTotalDePara.PlantTotalDeParaColumnNames
         If _cn Is Nothing Then
            _cn = New _PlantTotalDePara.PlantTotalDeParaColumnNames
         End If
         Return _cn
      End Function
#End Region

End Class
