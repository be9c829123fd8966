' Holds six values as a plain data object and can hand out a matching
' IntegracaoContabilHCMGrupoColumnNames object. The class is exposed to COM through an AutoDual
' class interface. The values go in through the six-argument constructor or through the
' properties, which only pass through to protected fields. ColumnNames builds its column-name
' object once per instance.
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntegracaoContabilHCMGrupoInfo
    Inherits Info


#Region " Protected Fields "

    ''' <summary>
    ''' These fields are Protected, so a subclass can write them directly and skip the Overridable
    ''' properties.
    ''' </summary>
    Protected _Num_ichg As Integer
    Protected _NumIch_ichg As Integer
    Protected _Campo_ichg As String
    Protected _DescrCampo_ichg As String
    Protected _UsrAlteracao_ichg As String
    ''' <summary>
    ''' DateTime is a value type, so after the empty constructor DtAlteracao_ichg holds
    ''' DateTime.MinValue rather than a missing value.
    ''' </summary>
    Protected _DtAlteracao_ichg As DateTime

#End Region


#Region " Constructors "

    ''' <summary>
    ''' Leaves the integers at 0, the strings at Nothing and DtAlteracao_ichg at DateTime.MinValue.
    ''' </summary>
    Public Sub New()
        ' Empty constructor
    End Sub


    Public Sub New( _
	  ByVal Num_ichg As Integer, _
	  ByVal NumIch_ichg As Integer, _
	  ByVal Campo_ichg As String, _
	  ByVal DescrCampo_ichg As String, _
	  ByVal UsrAlteracao_ichg As String, _
	  ByVal DtAlteracao_ichg As DateTime)

        ' Assigning through the Overridable properties means a subclass's setter override runs
        ' here, before the subclass's constructor body.
        Me.Num_ichg = Num_ichg
        Me.NumIch_ichg = NumIch_ichg
        Me.Campo_ichg = Campo_ichg
        Me.DescrCampo_ichg = DescrCampo_ichg
        Me.UsrAlteracao_ichg = UsrAlteracao_ichg
        Me.DtAlteracao_ichg = DtAlteracao_ichg

    End Sub


#End Region


#Region " Public Properties "

	Public Overridable Property Num_ichg() As Integer
		Get
			Return _Num_ichg
     	End Get
			Set(ByVal value As Integer)
				_Num_ichg = value
			End Set
    End Property


	Public Overridable Property NumIch_ichg() As Integer
		Get
			Return _NumIch_ichg
     	End Get
			Set(ByVal value As Integer)
				_NumIch_ichg = value
			End Set
    End Property


	Public Overridable Property Campo_ichg() As String
		Get
			Return _Campo_ichg
     	End Get
			Set(ByVal value As String)
				_Campo_ichg = value
			End Set
    End Property


	Public Overridable Property DescrCampo_ichg() As String
		Get
			Return _DescrCampo_ichg
     	End Get
			Set(ByVal value As String)
				_DescrCampo_ichg = value
			End Set
    End Property


	Public Overridable Property UsrAlteracao_ichg() As String
		Get
			Return _UsrAlteracao_ichg
     	End Get
			Set(ByVal value As String)
				_UsrAlteracao_ichg = value
			End Set
    End Property


	Public Overridable Property DtAlteracao_ichg() As DateTime
		Get
			Return _DtAlteracao_ichg
     	End Get
			Set(ByVal value As DateTime)
				_DtAlteracao_ichg = value
			End Set
    End Property


#End Region

#Region " Column name collection "

    ''' <summary>
    ''' This is not Overrides, so calls through an Info-typed reference are not dispatched here.
    ''' </summary>
    Overloads Function ColumnNames() As _IntegracaoContabilHCMGrupo.IntegracaoContabilHCMGrupoColumnNames

        ' This Static local is kept per instance. It is filled on the first call, and that object
        ' is returned on later calls.
        Static _ColumnNames As _IntegracaoContabilHCMGrupo.IntegracaoContabilHCMGrupoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _IntegracaoContabilHCMGrupo.IntegracaoContabilHCMGrupoColumnNames
        End If
        ' The cast targets the variable's own type and converts nothing.
        Return CType(_ColumnNames, _IntegracaoContabilHCMGrupo.IntegracaoContabilHCMGrupoColumnNames)

    End Function

#End Region

End Class
