' Stores two strings, Codigo_SitR and Descricao_SitR, behind overridable properties, and caches
' one column-name object per instance, made on the first ColumnNames call.
Option Explicit On
Option Infer On

''' <summary>
''' The object repreentation of the SituacaoRAIS table.
''' </summary>

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SituacaoRAISInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Codigo_SitR As String
    Private _Descricao_SitR As String
    Private _columnNames As _SituacaoRAIS.SituacaoRAISColumnNames
    ''' <summary>
    ''' Leaves both strings as Nothing.
    ''' </summary>
    Public Sub New()
      ' Intentionally empty
    End Sub


    ''' <summary>
    ''' Writes both values through the Overridable properties, so derived overrides take part.
    ''' </summary>
    Public Sub New(ByVal Codigo_SitR As String, ByVal Descricao_SitR As String)

      Me.Codigo_SitR = Codigo_SitR
      Me.Descricao_SitR = Descricao_SitR
    End Sub


    Public Overridable Property Codigo_SitR() As String
      Get
        Return Me._Codigo_SitR
      End Get
      Set(ByVal value As String)
        Me._Codigo_SitR = value
      End Set
    End Property

    Public Overridable Property Descricao_SitR() As String
      Get
        Return Me._Descricao_SitR
      End Get
      Set(ByVal value As String)
        Me._Descricao_SitR = value
      End Set
    End Property


    Public Function ColumnNames() As _SituacaoRAIS.SituacaoRAISColumnNames
      ' Makes the object only when the field is still Nothing; later calls reuse it.
      If _columnNames Is Nothing Then _columnNames = New _SituacaoRAIS.SituacaoRAISColumnNames
      Return _columnNames
    End Function
End Class
