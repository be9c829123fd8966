' Holds six values as a plain data object and can hand out a matching
' IntegracaoEmpresaFilialHCMColumnNames object. The class is exposed to COM through an AutoDual
' class interface. Every property passes straight through to a protected field, with no
' validation. ColumnNames creates its column-name object on first use and keeps it for that
' instance.
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntegracaoEmpresaFilialHCMInfo
    Inherits Info


#Region " Protected Fields "

    ''' <summary>
    ''' These fields are Protected, so a subclass can set them directly without running the
    ''' Overridable properties.
    ''' </summary>
    Protected _Num_iefh As Integer
    Protected _Empresa_iefh As Short
    ''' <summary>
    ''' Empresa_iefh and EmpresaHCM_iefh are Short while FilialHCM_iefh is Integer, so their ranges
    ''' differ: Short only goes to 32767.
    ''' </summary>
    Protected _EmpresaHCM_iefh As Short
    Protected _FilialHCM_iefh As Integer
    Protected _UsrAlteracao_iefh As String
    ''' <summary>
    ''' DateTime is a value type, so after the empty constructor DtAlteracao_iefh holds
    ''' DateTime.MinValue.
    ''' </summary>
    Protected _DtAlteracao_iefh As DateTime

#End Region


#Region " Constructors "

    ''' <summary>
    ''' Leaves the numbers at 0, the strings at Nothing and DtAlteracao_iefh at DateTime.MinValue.
    ''' </summary>
    Public Sub New()
        ' Empty constructor
    End Sub


    Public Sub New( _
	  ByVal Num_iefh As Integer, _
	  ByVal Empresa_iefh As Short, _
	  ByVal EmpresaHCM_iefh As Short, _
	  ByVal FilialHCM_iefh As Integer, _
	  ByVal UsrAlteracao_iefh As String, _
	  ByVal DtAlteracao_iefh As DateTime)

        ' Assigning through the Overridable properties means a subclass's setter override runs
        ' here, before the subclass's constructor body.
        Me.Num_iefh = Num_iefh
        Me.Empresa_iefh = Empresa_iefh
        Me.EmpresaHCM_iefh = EmpresaHCM_iefh
        Me.FilialHCM_iefh = FilialHCM_iefh
        Me.UsrAlteracao_iefh = UsrAlteracao_iefh
        Me.DtAlteracao_iefh = DtAlteracao_iefh

    End Sub


#End Region


#Region " Public Properties "

	Public Overridable Property Num_iefh() As Integer
		Get
			Return _Num_iefh
     	End Get
			Set(ByVal value As Integer)
				_Num_iefh = value
			End Set
    End Property


	Public Overridable Property Empresa_iefh() As Short
		Get
			Return _Empresa_iefh
     	End Get
			Set(ByVal value As Short)
				_Empresa_iefh = value
			End Set
    End Property


	Public Overridable Property EmpresaHCM_iefh() As Short
		Get
			Return _EmpresaHCM_iefh
     	End Get
			Set(ByVal value As Short)
				_EmpresaHCM_iefh = value
			End Set
    End Property


	Public Overridable Property FilialHCM_iefh() As Integer
		Get
			Return _FilialHCM_iefh
     	End Get
			Set(ByVal value As Integer)
				_FilialHCM_iefh = value
			End Set
    End Property


	Public Overridable Property UsrAlteracao_iefh() As String
		Get
			Return _UsrAlteracao_iefh
     	End Get
			Set(ByVal value As String)
				_UsrAlteracao_iefh = value
			End Set
    End Property


	Public Overridable Property DtAlteracao_iefh() As DateTime
		Get
			Return _DtAlteracao_iefh
     	End Get
			Set(ByVal value As DateTime)
				_DtAlteracao_iefh = value
			End Set
    End Property


#End Region

#Region " Column name collection "

    ''' <summary>
    ''' This is not Overrides, so calls through an Info-typed reference are not dispatched to this
    ''' method.
    ''' </summary>
    Overloads Function ColumnNames() As _IntegracaoEmpresaFilialHCM.IntegracaoEmpresaFilialHCMColumnNames

        ' This Static local persists per instance between calls, so the column-name object is
        ' built once and then reused.
        Static _ColumnNames As _IntegracaoEmpresaFilialHCM.IntegracaoEmpresaFilialHCMColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _IntegracaoEmpresaFilialHCM.IntegracaoEmpresaFilialHCMColumnNames
        End If
        ' The cast is to the variable's own type and changes nothing.
        Return CType(_ColumnNames, _IntegracaoEmpresaFilialHCM.IntegracaoEmpresaFilialHCMColumnNames)

    End Function

#End Region

End Class
