' Holds two strings, Codigo_SitF and Descricao_SitF, as overridable properties, and gives out one
' column-name object per instance, built on the first ColumnNames call.
Option Explicit On
Option Infer On

''' <summary>
''' The object repreentation of the SituacaoFunc table.
''' </summary>

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SituacaoFuncInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Codigo_SitF As String
    Private _Descricao_SitF As String
    Private _columnNames As _SituacaoFunc.SituacaoFuncColumnNames
    ''' <summary>
    ''' Both strings stay Nothing until assigned.
    ''' </summary>
    Public Sub New()
      ' Intentionally empty
    End Sub


    ''' <summary>
    ''' Assigns through the Overridable properties, so derived setter overrides run here.
    ''' </summary>
    Public Sub New(ByVal Codigo_SitF As String, ByVal Descricao_SitF As String)

      Me.Codigo_SitF = Codigo_SitF
      Me.Descricao_SitF = Descricao_SitF
    End Sub


    Public Overridable Property Codigo_SitF() As String
      Get
        Return Me._Codigo_SitF
      End Get
      Set(ByVal value As String)
        Me._Codigo_SitF = value
      End Set
    End Property

    Public Overridable Property Descricao_SitF() As String
      Get
        Return Me._Descricao_SitF
      End Get
      Set(ByVal value As String)
        Me._Descricao_SitF = value
      End Set
    End Property


    Public Function ColumnNames() As _SituacaoFunc.SituacaoFuncColumnNames
      ' Builds the object only while it is still Nothing, so repeated calls return the same one.
      If _columnNames Is Nothing Then _columnNames = New _SituacaoFunc.SituacaoFuncColumnNames
      Return _columnNames
    End Function
End Class
