' Holds the settings of one requisition projection as a plain object built on Info: nine Private
' fields reached only through Overridable properties, with no validation on any of them. The
' nine-argument constructor fills every field through its setter. ColumnNames lazily creates one
' column-name object per instance for use in criteria and sort expressions.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes a generated dual COM interface from the public members, so changing their
''' names, order or types changes the COM contract.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RequisicaoParametrosProjecaoInfo
    Inherits Info
  
    ''' <summary>
    ''' The fields are Private, so derived classes must go through the properties; after the
    ''' parameterless constructor the numeric fields read 0, the String fields read Nothing and
    ''' DataInicParc_rpp reads Date.MinValue.
    ''' </summary>
    Private _Empresa_rpp As Short    
    Private _Obra_rpp As String    
    Private _NumPedReq_rpp As Integer    
    Private _CategMovFin_rpp As String    
    Private _Banco_rpp As Short    
    Private _Conta_rpp As String    
    ''' <summary>
    ''' QtdeParc_rpp is a plain Integer with no lower bound enforced here, so 0 or a negative count
    ''' is stored as given.
    ''' </summary>
    Private _QtdeParc_rpp As Integer    
    Private _DataInicParc_rpp As Date    
    Private _TipoVencParc_rpp As String      

#Region " Construtores "
    Public Sub New()
    End Sub

      ''' <summary>
      ''' Me. targets the property, not the same-named parameter; dropping it would assign each
      ''' parameter to itself and leave the object at its defaults.
      ''' </summary>
      Public Sub New(ByVal Empresa_rpp As Short, ByVal Obra_rpp As String, ByVal NumPedReq_rpp As Integer, ByVal CategMovFin_rpp As String, ByVal Banco_rpp As Short, ByVal Conta_rpp As String, ByVal QtdeParc_rpp As Integer, ByVal DataInicParc_rpp As Date, ByVal TipoVencParc_rpp As String        )
        Me.Empresa_rpp = Empresa_rpp
        Me.Obra_rpp = Obra_rpp
        Me.NumPedReq_rpp = NumPedReq_rpp
        Me.CategMovFin_rpp = CategMovFin_rpp
        Me.Banco_rpp = Banco_rpp
        Me.Conta_rpp = Conta_rpp
        Me.QtdeParc_rpp = QtdeParc_rpp
        Me.DataInicParc_rpp = DataInicParc_rpp
        Me.TipoVencParc_rpp = TipoVencParc_rpp
        End Sub
#End Region 

#Region " Propriedades "
      Public Overridable Property Empresa_rpp() As Short
          Get
              Return _Empresa_rpp
          End Get
          Set(ByVal Value As Short)
              _Empresa_rpp = Value
          End Set
      End Property

      Public Overridable Property Obra_rpp() As String
          Get
              Return _Obra_rpp
          End Get
          Set(ByVal Value As String)
              _Obra_rpp = Value
          End Set
      End Property

      Public Overridable Property NumPedReq_rpp() As Integer
          Get
              Return _NumPedReq_rpp
          End Get
          Set(ByVal Value As Integer)
              _NumPedReq_rpp = Value
          End Set
      End Property

      Public Overridable Property CategMovFin_rpp() As String
          Get
              Return _CategMovFin_rpp
          End Get
          Set(ByVal Value As String)
              _CategMovFin_rpp = Value
          End Set
      End Property

      Public Overridable Property Banco_rpp() As Short
          Get
              Return _Banco_rpp
          End Get
          Set(ByVal Value As Short)
              _Banco_rpp = Value
          End Set
      End Property

      Public Overridable Property Conta_rpp() As String
          Get
              Return _Conta_rpp
          End Get
          Set(ByVal Value As String)
              _Conta_rpp = Value
          End Set
      End Property

      Public Overridable Property QtdeParc_rpp() As Integer
          Get
              Return _QtdeParc_rpp
          End Get
          Set(ByVal Value As Integer)
              _QtdeParc_rpp = Value
          End Set
      End Property

      Public Overridable Property DataInicParc_rpp() As Date
          Get
              Return _DataInicParc_rpp
          End Get
          Set(ByVal Value As Date)
              _DataInicParc_rpp = Value
          End Set
      End Property

      ''' <summary>
      ''' TipoVencParc_rpp is a free String, and nothing here limits which values it may take.
      ''' </summary>
      Public Overridable Property TipoVencParc_rpp() As String
          Get
              Return _TipoVencParc_rpp
          End Get
          Set(ByVal Value As String)
              _TipoVencParc_rpp = Value
          End Set
      End Property

#Region " ColumnNames "
        ' Usado pelo método ColumnNames() para evitar constante criação de objetos
        ' desnecessários.
        Dim cnm As _RequisicaoParametrosProjecao.RequisicaoParametrosProjecaoColumnNames

#End Region
#End Region

#Region " Metodos "
        ''' <summary>
        ''' Retorna um objeto com os nomes das colunas da tabela ou view que esta
        ''' classe representa.  Pode ser usado ao criar expressões de critérios
        ''' (<c>Criteria</c>), ordenações (<c>SortOrder</c>) e assim por diante,
        ''' onde se necessita usar o nome da coluna.
        ''' </summary>
        Public Function ColumnNames() As _RequisicaoParametrosProjecao.RequisicaoParametrosProjecaoColumnNames
            ' cnm starts as Nothing; the first call creates the column-name object and caches it,
            ' and every later call on the same instance returns that cached reference.
            If cnm Is Nothing Then
                cnm = New _RequisicaoParametrosProjecao.RequisicaoParametrosProjecaoColumnNames
            End If

            Return cnm
        End Function
#End Region

End Class
