' Holds eleven values as a plain data object and can hand out a matching InsVinculoColumnNames
' object. The class is exposed to COM through an AutoDual class interface. Values go in either
' through the eleven-argument constructor or property by property after the empty constructor. One
' date is stored as a nullable field behind a non-nullable property, which sets an order: that
' date must be written before it is read. ColumnNames lazily builds one column-name object per
' instance and then reuses it.
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InsVinculoInfo
    Inherits Info


#Region " Private Fields "

    ''' <summary>
    ''' These fields are Private, so subclasses go through the Overridable properties to reach them.
    ''' </summary>
    Private _Empresa_iv As Short
    Private _Obra_iv As String
    Private _CodIns_Iv As String
    Private _RecOrVend_Iv As Byte
    Private _Contrato_Iv As Integer
    Private _Produto_Iv As Integer
    Private _VincData_Iv As Byte
    ''' <summary>
    ''' This is the only nullable field. It starts with no value after the empty constructor, and
    ''' the Data_Iv property is its only way in or out.
    ''' </summary>
    Private _Data_Iv As Nullable(Of DateTime)
    Private _EmpresaVinc_Iv As Short
    Private _ObraVinc_Iv As String
    Private _ItemVinc_iv As String

#End Region


#Region " Constructors "

    ''' <summary>
    ''' Leaves Data_Iv with no value, so Data_Iv must be set before it is read; the other fields
    ''' start at 0 or Nothing.
    ''' </summary>
    Public Sub New()
        ' Empty constructor
    End Sub


    Public Sub New( _
	  ByVal Empresa_iv As Short, _
	  ByVal Obra_iv As String, _
	  ByVal CodIns_Iv As String, _
	  ByVal RecOrVend_Iv As Byte, _
	  ByVal Contrato_Iv As Integer, _
	  ByVal Produto_Iv As Integer, _
	  ByVal VincData_Iv As Byte, _
	  ByVal Data_Iv As DateTime, _
	  ByVal EmpresaVinc_Iv As Short, _
	  ByVal ObraVinc_Iv As String, _
	  ByVal ItemVinc_iv As String)

        ' Assigning through the Overridable properties means a subclass's overridden setter runs
        ' during construction, before the subclass's own constructor body.
        Me.Empresa_iv = Empresa_iv
        Me.Obra_iv = Obra_iv
        Me.CodIns_Iv = CodIns_Iv
        Me.RecOrVend_Iv = RecOrVend_Iv
        Me.Contrato_Iv = Contrato_Iv
        Me.Produto_Iv = Produto_Iv
        Me.VincData_Iv = VincData_Iv
        ' Data_Iv arrives as a plain DateTime, so after this constructor the nullable field always
        ' has a value.
        Me.Data_Iv = Data_Iv
        Me.EmpresaVinc_Iv = EmpresaVinc_Iv
        Me.ObraVinc_Iv = ObraVinc_Iv
        Me.ItemVinc_iv = ItemVinc_iv

    End Sub


#End Region


#Region " PublicProperties "

	Public Overridable Property Empresa_iv() As Short
		Get
			Return _Empresa_iv
     	End Get
    Set(ByVal value As Short)
        _Empresa_iv = value
      End Set
    End Property


	Public Overridable Property Obra_iv() As String
		Get
			Return _Obra_iv
     	End Get
    Set(ByVal value As String)
        _Obra_iv = value
      End Set
    End Property


	Public Overridable Property CodIns_Iv() As String
		Get
			Return _CodIns_Iv
     	End Get
    Set(ByVal value As String)
        _CodIns_Iv = value
      End Set
    End Property


	Public Overridable Property RecOrVend_Iv() As Byte
		Get
			Return _RecOrVend_Iv
     	End Get
    Set(ByVal value As Byte)
        _RecOrVend_Iv = value
      End Set
    End Property


	Public Overridable Property Contrato_Iv() As Integer
		Get
			Return _Contrato_Iv
     	End Get
    Set(ByVal value As Integer)
        _Contrato_Iv = value
      End Set
    End Property


	Public Overridable Property Produto_Iv() As Integer
		Get
			Return _Produto_Iv
     	End Get
    Set(ByVal value As Integer)
        _Produto_Iv = value
      End Set
    End Property


	Public Overridable Property VincData_Iv() As Byte
		Get
			Return _VincData_Iv
     	End Get
    Set(ByVal value As Byte)
        _VincData_Iv = value
      End Set
    End Property


	''' <summary>
	''' The getter converts the nullable field to DateTime, and that conversion throws
	''' InvalidOperationException if no value was ever set, as after the empty constructor. The
	''' setter takes a DateTime, so the field cannot be returned to no value through this property.
	''' </summary>
	Public Overridable Property Data_Iv() As DateTime
		Get
			Return _Data_Iv
     	End Get
    Set(ByVal value As DateTime)
        _Data_Iv = value
      End Set
    End Property


	Public Overridable Property EmpresaVinc_Iv() As Short
		Get
			Return _EmpresaVinc_Iv
     	End Get
    Set(ByVal value As Short)
        _EmpresaVinc_Iv = value
      End Set
    End Property


	Public Overridable Property ObraVinc_Iv() As String
		Get
			Return _ObraVinc_Iv
     	End Get
    Set(ByVal value As String)
        _ObraVinc_Iv = value
      End Set
    End Property


	Public Overridable Property ItemVinc_iv() As String
		Get
			Return _ItemVinc_iv
     	End Get
    Set(ByVal value As String)
        _ItemVinc_iv = value
      End Set
    End Property


#End Region

#Region " Column name collection "

    ''' <summary>
    ''' This is not Overrides, so calls made through an Info-typed reference do not reach this
    ''' method.
    ''' </summary>
    Overloads Function ColumnNames() As _InsVinculo.InsVinculoColumnNames

        ' This Static local belongs to each instance. It is filled on that instance's first call
        ' and returned unchanged on later calls.
        Static _ColumnNames As _InsVinculo.InsVinculoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _InsVinculo.InsVinculoColumnNames
        End If
        ' The cast is to the variable's own type and has no effect.
        Return CType(_ColumnNames, _InsVinculo.InsVinculoColumnNames)

    End Function

#End Region

End Class
