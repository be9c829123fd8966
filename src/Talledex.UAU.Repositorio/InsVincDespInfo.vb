' Holds ten values as a plain data object and can hand out a matching InsVincDespColumnNames
' object. The class is exposed to COM through an AutoDual class interface. Values go in either all
' at once through the ten-argument constructor, or one property at a time after the empty
' constructor. Each property only reads or writes its private backing field, with no checks.
' ColumnNames builds its column-name object on the first call and returns that same object
' afterwards.
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual makes COM generate a dual interface from the public members, so adding, removing or
''' reordering public members changes that interface for COM callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InsVincDespInfo
    Inherits Info


#Region " Private Fields "

    ''' <summary>
    ''' These fields are Private, so a subclass can reach the values only through the Overridable
    ''' properties.
    ''' </summary>
    Private _Empresa_Ivd As Short
    Private _Obra_Ivd As String
    Private _CodIns_Ivd As String
    Private _ProdVinc_Ivd As Integer
    Private _ContratoVinc_Ivd As Integer
    Private _ObraVinc_Ivd As String
    ''' <summary>
    ''' Custo_Ivd and Desembolso_Ivd are Byte, so they hold only 0 to 255.
    ''' </summary>
    Private _Custo_Ivd As Byte
    Private _Desembolso_Ivd As Byte
    Private _EmpresaVinc_Ivd As Short
    Private _ItemVinc_ivd As String

#End Region


#Region " Constructors "

    ''' <summary>
    ''' Leaves every field at its type default: 0 for the numeric fields and Nothing for the
    ''' strings.
    ''' </summary>
    Public Sub New()
        ' Empty constructor
    End Sub


    Public Sub New( _
	  ByVal Empresa_Ivd As Short, _
	  ByVal Obra_Ivd As String, _
	  ByVal CodIns_Ivd As String, _
	  ByVal ProdVinc_Ivd As Integer, _
	  ByVal ContratoVinc_Ivd As Integer, _
	  ByVal ObraVinc_Ivd As String, _
	  ByVal Custo_Ivd As Byte, _
	  ByVal Desembolso_Ivd As Byte, _
	  ByVal EmpresaVinc_Ivd As Short, _
	  ByVal ItemVinc_ivd As String)

        ' The constructor assigns through the properties rather than the fields. A subclass that
        ' overrides a setter therefore has that setter run here, before the subclass's own
        ' constructor body.
        Me.Empresa_Ivd = Empresa_Ivd
        Me.Obra_Ivd = Obra_Ivd
        Me.CodIns_Ivd = CodIns_Ivd
        Me.ProdVinc_Ivd = ProdVinc_Ivd
        Me.ContratoVinc_Ivd = ContratoVinc_Ivd
        Me.ObraVinc_Ivd = ObraVinc_Ivd
        Me.Custo_Ivd = Custo_Ivd
        Me.Desembolso_Ivd = Desembolso_Ivd
        Me.EmpresaVinc_Ivd = EmpresaVinc_Ivd
        Me.ItemVinc_ivd = ItemVinc_ivd

    End Sub


#End Region


#Region " PublicProperties "

	Public Overridable Property Empresa_Ivd() As Short
		Get
			Return _Empresa_Ivd
     	End Get
    Set(ByVal value As Short)
        _Empresa_Ivd = value
      End Set
    End Property


	Public Overridable Property Obra_Ivd() As String
		Get
			Return _Obra_Ivd
     	End Get
    Set(ByVal value As String)
        _Obra_Ivd = value
      End Set
    End Property


	Public Overridable Property CodIns_Ivd() As String
		Get
			Return _CodIns_Ivd
     	End Get
    Set(ByVal value As String)
        _CodIns_Ivd = value
      End Set
    End Property


	Public Overridable Property ProdVinc_Ivd() As Integer
		Get
			Return _ProdVinc_Ivd
     	End Get
    Set(ByVal value As Integer)
        _ProdVinc_Ivd = value
      End Set
    End Property


	Public Overridable Property ContratoVinc_Ivd() As Integer
		Get
			Return _ContratoVinc_Ivd
     	End Get
    Set(ByVal value As Integer)
        _ContratoVinc_Ivd = value
      End Set
    End Property


	Public Overridable Property ObraVinc_Ivd() As String
		Get
			Return _ObraVinc_Ivd
     	End Get
    Set(ByVal value As String)
        _ObraVinc_Ivd = value
      End Set
    End Property


	Public Overridable Property Custo_Ivd() As Byte
		Get
			Return _Custo_Ivd
     	End Get
    Set(ByVal value As Byte)
        _Custo_Ivd = value
      End Set
    End Property


	Public Overridable Property Desembolso_Ivd() As Byte
		Get
			Return _Desembolso_Ivd
     	End Get
    Set(ByVal value As Byte)
        _Desembolso_Ivd = value
      End Set
    End Property


	Public Overridable Property EmpresaVinc_Ivd() As Short
		Get
			Return _EmpresaVinc_Ivd
     	End Get
    Set(ByVal value As Short)
        _EmpresaVinc_Ivd = value
      End Set
    End Property


	Public Overridable Property ItemVinc_ivd() As String
		Get
			Return _ItemVinc_ivd
     	End Get
    Set(ByVal value As String)
        _ItemVinc_ivd = value
      End Set
    End Property


#End Region

#Region " Column name collection "

    ''' <summary>
    ''' This is not declared Overrides, so a call made through an Info-typed reference is not
    ''' dispatched to this method.
    ''' </summary>
    Overloads Function ColumnNames() As _InsVincDesp.InsVincDespColumnNames

        ' A Static local in an instance method keeps its value between calls on the same object.
        ' Each instance therefore builds its column-name object once, on the first call, and
        ' returns that object afterwards.
        Static _ColumnNames As _InsVincDesp.InsVincDespColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _InsVincDesp.InsVincDespColumnNames
        End If
        ' The CType targets the type the variable already has, so it converts nothing.
        Return CType(_ColumnNames, _InsVincDesp.InsVincDespColumnNames)

    End Function

#End Region

End Class
