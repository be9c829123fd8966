' Holds thirteen values as a plain data object and can hand out a matching
' InsumosVinculoHCMColumnNames object. The class is exposed to COM through an AutoDual class
' interface. Three of the fields are nullable, but their properties are typed as plain values. An
' object made with the empty constructor must therefore have those three properties set before
' they are read. The full constructor sets every field, and ColumnNames builds its column-name
' object once per instance and reuses it.
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InsumosVinculoHCMInfo
    Inherits Info


#Region " Protected Fields "

    ''' <summary>
    ''' These fields are Protected, so a subclass can read or write them directly. That bypasses the
    ''' Overridable properties and any override of them.
    ''' </summary>
    Protected _Num_ivh As Integer
    Protected _CodCifHCM_ivh As Short
    Protected _CodInsPL_ivh As String
    Protected _DtInicio_ivh As DateTime
    ''' <summary>
    ''' DtFim_ivh, Empresa_ivh and EstCargoHCM_ivh are nullable while their properties are not, and
    ''' the empty constructor leaves all three with no value.
    ''' </summary>
    Protected _DtFim_ivh As Nullable(Of DateTime)
    Protected _Empresa_ivh As Nullable(Of Short)
    Protected _Obra_ivh As String
    Protected _UsrAlteracao_ivh As String
    ''' <summary>
    ''' DateTime is a value type, so after the empty constructor DtInicio_ivh and DtAlteracao_ivh
    ''' hold DateTime.MinValue, not a missing value.
    ''' </summary>
    Protected _DtAlteracao_ivh As DateTime
    Protected _EstCargoHCM_ivh As Nullable(Of Short)
    Protected _CodCargoHCM_ivh As String
    Protected _MesPlanejado_ivh As Byte
    Protected _ReplanejarAutomatico_ivh As Boolean

#End Region


#Region " Constructors "

    ''' <summary>
    ''' Numeric fields start at 0, strings at Nothing, ReplanejarAutomatico_ivh at False, and the
    ''' three nullable fields with no value.
    ''' </summary>
    Public Sub New()
        ' Empty constructor
    End Sub


    Public Sub New( _
	  ByVal Num_ivh As Integer, _
	  ByVal CodCifHCM_ivh As Short, _
	  ByVal CodInsPL_ivh As String, _
	  ByVal DtInicio_ivh As DateTime, _
	  ByVal DtFim_ivh As DateTime, _
	  ByVal Empresa_ivh As Short, _
	  ByVal Obra_ivh As String, _
	  ByVal UsrAlteracao_ivh As String, _
	  ByVal DtAlteracao_ivh As DateTime, _
	  ByVal EstCargoHCM_ivh As Short, _
	  ByVal CodCargoHCM_ivh As String, _
	  ByVal MesPlanejado_ivh As Byte, _
	  ByVal ReplanejarAutomatico_ivh As Boolean)

        ' Assigning through the Overridable properties lets a subclass's setter override run here,
        ' before that subclass's constructor body.
        Me.Num_ivh = Num_ivh
        Me.CodCifHCM_ivh = CodCifHCM_ivh
        Me.CodInsPL_ivh = CodInsPL_ivh
        Me.DtInicio_ivh = DtInicio_ivh
        ' DtFim_ivh, Empresa_ivh and EstCargoHCM_ivh arrive as non-nullable values, so an object
        ' built here has all three set.
        Me.DtFim_ivh = DtFim_ivh
        Me.Empresa_ivh = Empresa_ivh
        Me.Obra_ivh = Obra_ivh
        Me.UsrAlteracao_ivh = UsrAlteracao_ivh
        Me.DtAlteracao_ivh = DtAlteracao_ivh
        Me.EstCargoHCM_ivh = EstCargoHCM_ivh
        Me.CodCargoHCM_ivh = CodCargoHCM_ivh
        Me.MesPlanejado_ivh = MesPlanejado_ivh
        Me.ReplanejarAutomatico_ivh = ReplanejarAutomatico_ivh

    End Sub


#End Region


#Region " Public Properties "

	Public Overridable Property Num_ivh() As Integer
		Get
			Return _Num_ivh
     	End Get
			Set(ByVal value As Integer)
				_Num_ivh = value
			End Set
    End Property


	Public Overridable Property CodCifHCM_ivh() As Short
		Get
			Return _CodCifHCM_ivh
     	End Get
			Set(ByVal value As Short)
				_CodCifHCM_ivh = value
			End Set
    End Property


	Public Overridable Property CodInsPL_ivh() As String
		Get
			Return _CodInsPL_ivh
     	End Get
			Set(ByVal value As String)
				_CodInsPL_ivh = value
			End Set
    End Property


	Public Overridable Property DtInicio_ivh() As DateTime
		Get
			Return _DtInicio_ivh
     	End Get
			Set(ByVal value As DateTime)
				_DtInicio_ivh = value
			End Set
    End Property


	''' <summary>
	''' The getter converts the nullable field to DateTime and throws InvalidOperationException when
	''' no value has been set. The setter always stores a value, so the field cannot be cleared
	''' through this property.
	''' </summary>
	Public Overridable Property DtFim_ivh() As DateTime
		Get
			Return _DtFim_ivh
     	End Get
			Set(ByVal value As DateTime)
				_DtFim_ivh = value
			End Set
    End Property


	''' <summary>
	''' This property converts its nullable field the same way as DtFim_ivh, so reading it with no
	''' value set throws InvalidOperationException.
	''' </summary>
	Public Overridable Property Empresa_ivh() As Short
		Get
			Return _Empresa_ivh
     	End Get
			Set(ByVal value As Short)
				_Empresa_ivh = value
			End Set
    End Property


	Public Overridable Property Obra_ivh() As String
		Get
			Return _Obra_ivh
     	End Get
			Set(ByVal value As String)
				_Obra_ivh = value
			End Set
    End Property


	Public Overridable Property UsrAlteracao_ivh() As String
		Get
			Return _UsrAlteracao_ivh
     	End Get
			Set(ByVal value As String)
				_UsrAlteracao_ivh = value
			End Set
    End Property


	Public Overridable Property DtAlteracao_ivh() As DateTime
		Get
			Return _DtAlteracao_ivh
     	End Get
			Set(ByVal value As DateTime)
				_DtAlteracao_ivh = value
			End Set
    End Property


	''' <summary>
	''' This property is another nullable field read through a plain Short; it must be set before it
	''' is read.
	''' </summary>
	Public Overridable Property EstCargoHCM_ivh() As Short
		Get
			Return _EstCargoHCM_ivh
     	End Get
			Set(ByVal value As Short)
				_EstCargoHCM_ivh = value
			End Set
    End Property


	Public Overridable Property CodCargoHCM_ivh() As String
		Get
			Return _CodCargoHCM_ivh
     	End Get
			Set(ByVal value As String)
				_CodCargoHCM_ivh = value
			End Set
    End Property


	''' <summary>
	''' MesPlanejado_ivh is a Byte, so it holds only 0 to 255.
	''' </summary>
	Public Overridable Property MesPlanejado_ivh() As Byte
		Get
			Return _MesPlanejado_ivh
     	End Get
			Set(ByVal value As Byte)
				_MesPlanejado_ivh = value
			End Set
    End Property


	Public Overridable Property ReplanejarAutomatico_ivh() As Boolean
		Get
			Return _ReplanejarAutomatico_ivh
     	End Get
			Set(ByVal value As Boolean)
				_ReplanejarAutomatico_ivh = value
			End Set
    End Property


#End Region

#Region " Column names collection "

    ''' <summary>
    ''' Declared Overloads rather than Overrides, so a call through an Info-typed reference is not
    ''' dispatched here.
    ''' </summary>
    Overloads Function ColumnNames() As _InsumosVinculoHCM.InsumosVinculoHCMColumnNames

        ' This Static local is per instance: it is created on the first call and the same object
        ' is returned afterwards.
        Static _ColumnNames As _InsumosVinculoHCM.InsumosVinculoHCMColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _InsumosVinculoHCM.InsumosVinculoHCMColumnNames
        End If
        ' The CType is to the variable's own type and changes nothing.
        Return CType(_ColumnNames, _InsumosVinculoHCM.InsumosVinculoHCMColumnNames)

    End Function

#End Region

End Class
