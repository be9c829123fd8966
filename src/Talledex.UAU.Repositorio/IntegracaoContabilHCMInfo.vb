' Holds seven values as a plain data object and can hand out a matching
' IntegracaoContabilHCMColumnNames object. The class is exposed to COM through an AutoDual class
' interface. DtFim_ich is stored as a nullable field but exposed as a plain DateTime. After the
' empty constructor it must therefore be set before it is read. ColumnNames lazily builds one
' column-name object per instance and reuses it.
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntegracaoContabilHCMInfo
    Inherits Info


#Region " Protected Fields "

    ''' <summary>
    ''' These fields are Protected, so subclasses can reach them directly, bypassing the Overridable
    ''' properties.
    ''' </summary>
    Protected _Num_ich As Integer
    Protected _Empresa_ich As Short
    Protected _DtInicio_ich As DateTime
    ''' <summary>
    ''' DtFim_ich is the only nullable field, and it has no value after the empty constructor.
    ''' </summary>
    Protected _DtFim_ich As Nullable(Of DateTime)
    Protected _UsrAlteracao_ich As String
    Protected _DtAlteracao_ich As DateTime
    Protected _ContaReduzida_ich As Boolean

#End Region


#Region " Constructors "

    ''' <summary>
    ''' Leaves DtFim_ich with no value, the DateTime fields at DateTime.MinValue, the numbers at 0,
    ''' the strings at Nothing and ContaReduzida_ich at False.
    ''' </summary>
    Public Sub New()
        ' Empty constructor
    End Sub


    Public Sub New( _
	  ByVal Num_ich As Integer, _
	  ByVal Empresa_ich As Short, _
	  ByVal DtInicio_ich As DateTime, _
	  ByVal DtFim_ich As DateTime, _
	  ByVal UsrAlteracao_ich As String, _
	  ByVal DtAlteracao_ich As DateTime, _
	  ByVal ContaReduzida_ich As Boolean)

        ' Assigning through the Overridable properties lets a subclass's setter override run
        ' during construction.
        Me.Num_ich = Num_ich
        Me.Empresa_ich = Empresa_ich
        Me.DtInicio_ich = DtInicio_ich
        ' DtFim_ich is passed as a plain DateTime, so a constructed object always has it set.
        Me.DtFim_ich = DtFim_ich
        Me.UsrAlteracao_ich = UsrAlteracao_ich
        Me.DtAlteracao_ich = DtAlteracao_ich
        Me.ContaReduzida_ich = ContaReduzida_ich

    End Sub


#End Region


#Region " Public Properties "

	Public Overridable Property Num_ich() As Integer
		Get
			Return _Num_ich
     	End Get
			Set(ByVal value As Integer)
				_Num_ich = value
			End Set
    End Property


	Public Overridable Property Empresa_ich() As Short
		Get
			Return _Empresa_ich
     	End Get
			Set(ByVal value As Short)
				_Empresa_ich = value
			End Set
    End Property


	Public Overridable Property DtInicio_ich() As DateTime
		Get
			Return _DtInicio_ich
     	End Get
			Set(ByVal value As DateTime)
				_DtInicio_ich = value
			End Set
    End Property


	''' <summary>
	''' The getter converts the nullable field to DateTime and throws InvalidOperationException if
	''' no value was set. The setter always stores a value, so the field cannot go back to no value
	''' through this property.
	''' </summary>
	Public Overridable Property DtFim_ich() As DateTime
		Get
			Return _DtFim_ich
     	End Get
			Set(ByVal value As DateTime)
				_DtFim_ich = value
			End Set
    End Property


	Public Overridable Property UsrAlteracao_ich() As String
		Get
			Return _UsrAlteracao_ich
     	End Get
			Set(ByVal value As String)
				_UsrAlteracao_ich = value
			End Set
    End Property


	Public Overridable Property DtAlteracao_ich() As DateTime
		Get
			Return _DtAlteracao_ich
     	End Get
			Set(ByVal value As DateTime)
				_DtAlteracao_ich = value
			End Set
    End Property


	Public Overridable Property ContaReduzida_ich() As Boolean
		Get
			Return _ContaReduzida_ich
     	End Get
			Set(ByVal value As Boolean)
				_ContaReduzida_ich = value
			End Set
    End Property


#End Region

#Region " Column name collection "

    ''' <summary>
    ''' This is not Overrides, so a call made through an Info-typed reference does not reach this
    ''' method.
    ''' </summary>
    Overloads Function ColumnNames() As _IntegracaoContabilHCM.IntegracaoContabilHCMColumnNames

        ' This Static local is per instance: it is created on the first call and then returned
        ' unchanged.
        Static _ColumnNames As _IntegracaoContabilHCM.IntegracaoContabilHCMColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _IntegracaoContabilHCM.IntegracaoContabilHCMColumnNames
        End If
        ' The CType is to the variable's own type and has no effect.
        Return CType(_ColumnNames, _IntegracaoContabilHCM.IntegracaoContabilHCMColumnNames)

    End Function

#End Region

End Class
