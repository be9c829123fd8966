' Carries one report-text record as a plain object built on Info, holding eight values in Private
' fields that are reached only through Overridable properties. Values arrive either through the
' full constructor, which calls each setter in turn, or through setters after the empty
' constructor. ColumnNames supplies a per-instance, lazily created column-name object for building
' criteria and sort orders.
Imports Talledex.UAU.DAL

''' <summary>
''' With AutoDual, COM sees a generated dual interface listing the public members, so changes to
''' their names, order or types alter what COM callers bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RelatorioTextoInfo
    Inherits Info
  
    ''' <summary>
    ''' These fields are Private, so derived classes can reach them only through the properties;
    ''' before any assignment the Integer and Byte fields read 0 and the String fields read Nothing.
    ''' </summary>
    Private _NumEtc_reltxt As Integer    
    Private _Num_reltxt As Integer    
    ''' <summary>
    ''' Designer_reltxt and Descricao_reltxt are plain strings with no length or null checks, so
    ''' whatever the caller sets is returned unchanged.
    ''' </summary>
    Private _Designer_reltxt As String    
    Private _NumCons_reltxt As Integer    
    Private _NumEcg_reltxt As Integer    
    Private _Descricao_reltxt As String    
    Private _IntExtCons_reltxt As Byte    
    Private _IntExtEstrut_reltxt As Byte      

#Region " Construtores "
    Public Sub New()
    End Sub

      ''' <summary>
      ''' The Me. prefix picks the property over the same-named parameter; without it each line
      ''' would assign the parameter to itself and leave the object at its defaults.
      ''' </summary>
      Public Sub New(ByVal NumEtc_reltxt As Integer, ByVal Num_reltxt As Integer, ByVal Designer_reltxt As String, ByVal NumCons_reltxt As Integer, ByVal NumEcg_reltxt As Integer, ByVal Descricao_reltxt As String, ByVal IntExtCons_reltxt As Byte, ByVal IntExtEstrut_reltxt As Byte        )
        Me.NumEtc_reltxt = NumEtc_reltxt
        Me.Num_reltxt = Num_reltxt
        Me.Designer_reltxt = Designer_reltxt
        Me.NumCons_reltxt = NumCons_reltxt
        Me.NumEcg_reltxt = NumEcg_reltxt
        Me.Descricao_reltxt = Descricao_reltxt
        Me.IntExtCons_reltxt = IntExtCons_reltxt
        Me.IntExtEstrut_reltxt = IntExtEstrut_reltxt
        End Sub
#End Region 

#Region " Propriedades "
      Public Overridable Property NumEtc_reltxt() As Integer
          Get
              Return _NumEtc_reltxt
          End Get
          Set(ByVal Value As Integer)
              _NumEtc_reltxt = Value
          End Set
      End Property

      Public Overridable Property Num_reltxt() As Integer
          Get
              Return _Num_reltxt
          End Get
          Set(ByVal Value As Integer)
              _Num_reltxt = Value
          End Set
      End Property

      Public Overridable Property Designer_reltxt() As String
          Get
              Return _Designer_reltxt
          End Get
          Set(ByVal Value As String)
              _Designer_reltxt = Value
          End Set
      End Property

      Public Overridable Property NumCons_reltxt() As Integer
          Get
              Return _NumCons_reltxt
          End Get
          Set(ByVal Value As Integer)
              _NumCons_reltxt = Value
          End Set
      End Property

      Public Overridable Property NumEcg_reltxt() As Integer
          Get
              Return _NumEcg_reltxt
          End Get
          Set(ByVal Value As Integer)
              _NumEcg_reltxt = Value
          End Set
      End Property

      Public Overridable Property Descricao_reltxt() As String
          Get
              Return _Descricao_reltxt
          End Get
          Set(ByVal Value As String)
              _Descricao_reltxt = Value
          End Set
      End Property

      Public Overridable Property IntExtCons_reltxt() As Byte
          Get
              Return _IntExtCons_reltxt
          End Get
          Set(ByVal Value As Byte)
              _IntExtCons_reltxt = Value
          End Set
      End Property

      Public Overridable Property IntExtEstrut_reltxt() As Byte
          Get
              Return _IntExtEstrut_reltxt
          End Get
          Set(ByVal Value As Byte)
              _IntExtEstrut_reltxt = Value
          End Set
      End Property

#Region " ColumnNames "
        ' Usado pelo método ColumnNames() para evitar constante criação de objetos
        ' desnecessários.
        Dim cnh As _RelatorioTexto.RelatorioTextoColumnNames

#End Region
#End Region

#Region " Metodos "
        ''' <summary>
        ''' Retorna um objeto com os nomes das colunas da tabela ou view que esta
        ''' classe representa.  Pode ser usado ao criar expressões de critérios
        ''' (<c>Criteria</c>), ordenações (<c>SortOrder</c>) e assim por diante,
        ''' onde se necessita usar o nome da coluna.
        ''' </summary>
        Public Function ColumnNames() As _RelatorioTexto.RelatorioTextoColumnNames
            ' cnh starts as Nothing, the first call creates the column-name object, and later
            ' calls return the same reference, so two calls on one instance yield one object.
            If cnh Is Nothing Then
                cnh = New _RelatorioTexto.RelatorioTextoColumnNames
            End If

            Return cnh
        End Function
#End Region

End Class
