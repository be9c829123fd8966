' Keeps two strings, Codigo_SitM and Descricao_SitM, behind overridable properties, along with a
' column-name object created once per instance when ColumnNames is first called.
Option Explicit On
Option Infer On

''' <summary>
''' The object repreentation of the SituacaoMilitar table.
''' </summary>

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SituacaoMilitarInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Codigo_SitM As String
    Private _Descricao_SitM As String
    Private _columnNames As _SituacaoMilitar.SituacaoMilitarColumnNames
    ''' <summary>
    ''' Both strings remain Nothing until a setter runs.
    ''' </summary>
    Public Sub New()
      ' Intentionally empty
    End Sub


    ''' <summary>
    ''' Sets both values through the Overridable properties, so any derived override runs.
    ''' </summary>
    Public Sub New(ByVal Codigo_SitM As String, ByVal Descricao_SitM As String)

      Me.Codigo_SitM = Codigo_SitM
      Me.Descricao_SitM = Descricao_SitM
    End Sub


    Public Overridable Property Codigo_SitM() As String
      Get
        Return Me._Codigo_SitM
      End Get
      Set(ByVal value As String)
        Me._Codigo_SitM = value
      End Set
    End Property

    Public Overridable Property Descricao_SitM() As String
      Get
        Return Me._Descricao_SitM
      End Get
      Set(ByVal value As String)
        Me._Descricao_SitM = value
      End Set
    End Property


    Public Function ColumnNames() As _SituacaoMilitar.SituacaoMilitarColumnNames
      ' Creates the object on first use; every later call returns that same instance.
      If _columnNames Is Nothing Then _columnNames = New _SituacaoMilitar.SituacaoMilitarColumnNames
      Return _columnNames
    End Function
End Class
