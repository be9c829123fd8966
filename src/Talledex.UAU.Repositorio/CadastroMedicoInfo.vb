' Holds one row of column values as properties for COM callers, plus a column-names object that is
' created once and reused. Values come in through the seven-argument constructor or the individual
' setters. Every field is a plain type, so no getter can throw.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CadastroMedicoInfo : Inherits Talledex.UAU.DAL.Info

#Region " Membros de Dados - Colunas"

  ''' <summary>
  ''' These fields are Protected rather than Private, so a derived class can change them directly
  ''' without going through the Overridable properties.
  ''' </summary>
  Protected _CRM_cMed As String
  Protected _UF_cMed As String
  Protected _Nacao_cMed As String
  Protected _Nome_cMed As String
  ''' <summary>
  ''' DataAlt_cMed is not Nullable, so when it is never set it reads as Date's default value instead
  ''' of throwing.
  ''' </summary>
  Protected _DataAlt_cMed As Date
  Protected _UsrAlt_cMed As String
  ''' <summary>
  ''' OrgClasse_cMed is a Byte and is limited to 0 through 255.
  ''' </summary>
  Protected _OrgClasse_cMed As Byte

#End Region

#Region " Construtores"

  Public Sub New()

  End Sub

  ''' <summary>
  ''' Each assignment goes through an Overridable property, so overrides run during construction.
  ''' </summary>
  Public Sub New(ByVal CRM_cMed As String, ByVal UF_cMed As String, ByVal Nacao_cMed As String, ByVal Nome_cMed As String, ByVal DataAlt_cMed As Date, ByVal UsrAlt_cMed As String, ByVal OrgClasse_cMed As Byte)
    Me.CRM_cMed = CRM_cMed
    Me.UF_cMed = UF_cMed
    Me.Nacao_cMed = Nacao_cMed
    Me.Nome_cMed = Nome_cMed
    Me.DataAlt_cMed = DataAlt_cMed
    Me.UsrAlt_cMed = UsrAlt_cMed
    Me.OrgClasse_cMed = OrgClasse_cMed
  End Sub

#End Region

#Region " Propriedades"

  Public Overridable Property CRM_cMed() As String
    Get
      Return _CRM_cMed
    End Get
    Set(ByVal Value As String)
      _CRM_cMed = Value
    End Set
  End Property

  Public Overridable Property UF_cMed() As String
    Get
      Return _UF_cMed
    End Get
    Set(ByVal Value As String)
      _UF_cMed = Value
    End Set
  End Property

  Public Overridable Property Nacao_cMed() As String
    Get
      Return _Nacao_cMed
    End Get
    Set(ByVal Value As String)
      _Nacao_cMed = Value
    End Set
  End Property

  Public Overridable Property Nome_cMed() As String
    Get
      Return _Nome_cMed
    End Get
    Set(ByVal Value As String)
      _Nome_cMed = Value
    End Set
  End Property

  Public Overridable Property DataAlt_cMed() As Date
    Get
      Return _DataAlt_cMed
    End Get
    Set(ByVal Value As Date)
      _DataAlt_cMed = Value
    End Set
  End Property

  Public Overridable Property UsrAlt_cMed() As String
    Get
      Return _UsrAlt_cMed
    End Get
    Set(ByVal Value As String)
      _UsrAlt_cMed = Value
    End Set
  End Property

  Public Overridable Property OrgClasse_cMed() As Byte
    Get
      Return _OrgClasse_cMed
    End Get
    Set(ByVal Value As Byte)
      _OrgClasse_cMed = Value
    End Set
  End Property

#End Region

#Region " Colunas"

  ''' <summary>
  ''' Creates the column-names object on the first call, keeps it in bcu, and returns that same
  ''' object on later calls.
  ''' </summary>
  Public Function ColumnNames() As _CadastroMedico.CadastroMedicoColumnNames
    If (bcu Is Nothing) Then
      bcu = New _CadastroMedico.CadastroMedicoColumnNames
    End If
    Return bcu
  End Function

  Private bcu As _CadastroMedico.CadastroMedicoColumnNames

#End Region

End Class
