' Holds one row of requisition-projection data as a plain object built on Info, with seven Private
' fields behind Overridable properties. Values come in through the seven-argument constructor,
' which calls each setter, or through setters after the empty constructor. ColumnNames returns a
' lazily built, per-instance column-name object.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes a generated dual COM interface from the public members, so their names, order
''' and types are what COM callers bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RequisicaoProjecaoInfo
    Inherits Info
  
    Private _Empresa_ReqProj As Short    
    Private _Obra_ReqProj As String    
    Private _NumPedReq_ReqProj As Integer    
    Private _NumParc_ReqProj As Integer    
    Private _DataPag_ReqProj As Date    
    ''' <summary>
    ''' ValorParc_ReqProj and PorcParc_ReqProj are separate Doubles; nothing in this class derives
    ''' one from the other or checks that they agree, so each keeps whatever was set.
    ''' </summary>
    Private _ValorParc_ReqProj As Double    
    Private _PorcParc_ReqProj As Double      

#Region " Construtores "
    Public Sub New()
    End Sub

      ''' <summary>
      ''' Me. selects the property over the same-named parameter, and routing each value through the
      ''' setters lets derived overrides act during construction.
      ''' </summary>
      Public Sub New(ByVal Empresa_ReqProj As Short, ByVal Obra_ReqProj As String, ByVal NumPedReq_ReqProj As Integer, ByVal NumParc_ReqProj As Integer, ByVal DataPag_ReqProj As Date, ByVal ValorParc_ReqProj As Double, ByVal PorcParc_ReqProj As Double        )
        Me.Empresa_ReqProj = Empresa_ReqProj
        Me.Obra_ReqProj = Obra_ReqProj
        Me.NumPedReq_ReqProj = NumPedReq_ReqProj
        Me.NumParc_ReqProj = NumParc_ReqProj
        Me.DataPag_ReqProj = DataPag_ReqProj
        Me.ValorParc_ReqProj = ValorParc_ReqProj
        Me.PorcParc_ReqProj = PorcParc_ReqProj
        End Sub
#End Region 

#Region " Propriedades "
      Public Overridable Property Empresa_ReqProj() As Short
          Get
              Return _Empresa_ReqProj
          End Get
          Set(ByVal Value As Short)
              _Empresa_ReqProj = Value
          End Set
      End Property

      Public Overridable Property Obra_ReqProj() As String
          Get
              Return _Obra_ReqProj
          End Get
          Set(ByVal Value As String)
              _Obra_ReqProj = Value
          End Set
      End Property

      Public Overridable Property NumPedReq_ReqProj() As Integer
          Get
              Return _NumPedReq_ReqProj
          End Get
          Set(ByVal Value As Integer)
              _NumPedReq_ReqProj = Value
          End Set
      End Property

      ''' <summary>
      ''' NumParc_ReqProj is a plain Integer with no range check, so the 0 left by the parameterless
      ''' constructor reads the same as an explicit 0.
      ''' </summary>
      Public Overridable Property NumParc_ReqProj() As Integer
          Get
              Return _NumParc_ReqProj
          End Get
          Set(ByVal Value As Integer)
              _NumParc_ReqProj = Value
          End Set
      End Property

      Public Overridable Property DataPag_ReqProj() As Date
          Get
              Return _DataPag_ReqProj
          End Get
          Set(ByVal Value As Date)
              _DataPag_ReqProj = Value
          End Set
      End Property

      Public Overridable Property ValorParc_ReqProj() As Double
          Get
              Return _ValorParc_ReqProj
          End Get
          Set(ByVal Value As Double)
              _ValorParc_ReqProj = Value
          End Set
      End Property

      Public Overridable Property PorcParc_ReqProj() As Double
          Get
              Return _PorcParc_ReqProj
          End Get
          Set(ByVal Value As Double)
              _PorcParc_ReqProj = Value
          End Set
      End Property

#Region " ColumnNames "
        ' Usado pelo método ColumnNames() para evitar constante criação de objetos
        ' desnecessários.
        Dim cnn As _RequisicaoProjecao.RequisicaoProjecaoColumnNames

#End Region
#End Region

#Region " Metodos "
        ''' <summary>
        ''' Retorna um objeto com os nomes das colunas da tabela ou view que esta
        ''' classe representa.  Pode ser usado ao criar expressões de critérios
        ''' (<c>Criteria</c>), ordenações (<c>SortOrder</c>) e assim por diante,
        ''' onde se necessita usar o nome da coluna.
        ''' </summary>
        Public Function ColumnNames() As _RequisicaoProjecao.RequisicaoProjecaoColumnNames
            ' cnn starts as Nothing; the first call creates the column-name object and stores it,
            ' and later calls return that same reference, so repeated calls build nothing new.
            If cnn Is Nothing Then
                cnn = New _RequisicaoProjecao.RequisicaoProjecaoColumnNames
            End If

            Return cnn
        End Function
#End Region

End Class
