Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual ties the COM-visible interface to the public members and their order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RemessaTerceirizadaEmpObrInfo
    Inherits Info
  
    Private _Empresa_rte As Short    
    Private _Obra_rte As String    
    Private _CodigoTerceirizada_rte As String      

#Region " Construtores "
    Public Sub New()
    End Sub

      ''' <summary>
      ''' All three values are stored as given. A Nothing Obra or code is kept, and nothing here
      ''' trims or checks either string.
      ''' </summary>
      Public Sub New(ByVal Empresa_rte As Short, ByVal Obra_rte As String, ByVal CodigoTerceirizada_rte As String        )
        Me.Empresa_rte = Empresa_rte
        Me.Obra_rte = Obra_rte
        Me.CodigoTerceirizada_rte = CodigoTerceirizada_rte
        End Sub
#End Region 

#Region " Propriedades "
      Public Overridable Property Empresa_rte() As Short
          Get
              Return _Empresa_rte
          End Get
          Set(ByVal Value As Short)
              _Empresa_rte = Value
          End Set
      End Property

      Public Overridable Property Obra_rte() As String
          Get
              Return _Obra_rte
          End Get
          Set(ByVal Value As String)
              _Obra_rte = Value
          End Set
      End Property

      Public Overridable Property CodigoTerceirizada_rte() As String
          Get
              Return _CodigoTerceirizada_rte
          End Get
          Set(ByVal Value As String)
              _CodigoTerceirizada_rte = Value
          End Set
      End Property

#Region " ColumnNames "
        ' Usado pelo método ColumnNames() para evitar constante criação de objetos
        ' desnecessários.
        Dim cni As _RemessaTerceirizadaEmpObr.RemessaTerceirizadaEmpObrColumnNames

#End Region
#End Region

#Region " Metodos "
        ''' <summary>
        ''' Retorna um objeto com os nomes das colunas da tabela ou view que esta
        ''' classe representa.  Pode ser usado ao criar expressões de critérios
        ''' (<c>Criteria</c>), ordenações (<c>SortOrder</c>) e assim por diante,
        ''' onde se necessita usar o nome da coluna.
        ''' </summary>
        Public Function ColumnNames() As _RemessaTerceirizadaEmpObr.RemessaTerceirizadaEmpObrColumnNames
            ' Created on first use and reused by this instance from then on.
            If cni Is Nothing Then
                cni = New _RemessaTerceirizadaEmpObr.RemessaTerceirizadaEmpObrColumnNames
            End If

            Return cni
        End Function
#End Region

End Class
