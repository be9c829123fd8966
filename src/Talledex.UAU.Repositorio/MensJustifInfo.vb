' Holds an old and a new expected date together with a justification text, as three typed
' properties over private fields derived from Info. Unlike the other classes here it has no
' ColumnNames method, only the properties and two constructors.
Imports Talledex.UAU
Imports Talledex.UAU.DAL

  ''' <summary>
  ''' O objeto MensJustif representa uma tabela intermediária do database.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MensJustifInfo
  Inherits Info

  #Region "Declarações"
    Private _OldDataPrevista As Date
    Private _NewDataPrevista As Date
    Private _Justificativa As String
  #End Region


  #Region "Construtores"

  ''' <summary>
  ''' Both dates start at Date.MinValue and Justificativa at Nothing.
  ''' </summary>
  Public Sub New()

  End Sub

  ''' <summary>
  ''' Values pass through the Overridable properties, so setters overridden in a derived class run
  ''' during construction.
  ''' </summary>
  Public Sub New(ByVal OldDataPrevista As Date, ByVal NewDataPrevista As Date, ByVal Justificativa As String)
    Me.OldDataPrevista = OldDataPrevista
    Me.NewDataPrevista = NewDataPrevista
    Me.Justificativa = Justificativa
  End Sub

  #End Region


  #Region "Colunas"

    Public Overridable Property OldDataPrevista() As Date
      Get
        Return _OldDataPrevista
      End Get
      Set(ByVal Value As Date)
        _OldDataPrevista = Value
      End Set
    End Property

    Public Overridable Property NewDataPrevista() As Date
      Get
        Return _NewDataPrevista
      End Get
      Set(ByVal Value As Date)
        _NewDataPrevista = Value
      End Set
    End Property

    Public Overridable Property Justificativa() As String
      Get
        Return _Justificativa
      End Get
      Set(ByVal Value As String)
        _Justificativa = Value
      End Set
    End Property


#End Region

End Class
