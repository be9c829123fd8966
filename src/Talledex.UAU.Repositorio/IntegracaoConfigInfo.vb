' Holds five values as a plain data object and can hand out a matching IntegracaoConfigColumnNames
' object. The class is exposed to COM through an AutoDual class interface. The properties are
' plain pass-throughs to protected fields. ColumnNames builds its column-name object on first use
' and keeps it.
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntegracaoConfigInfo
    Inherits Info


#Region " Protected Fields "

    ''' <summary>
    ''' These fields are Protected, so subclasses can change them directly without going through the
    ''' Overridable properties.
    ''' </summary>
    Protected _Num_intc As Integer
    Protected _NumInt_intc As Integer
    Protected _Configuracao_intc As String
    Protected _Valor_intc As String
    Protected _Ativo_intc As Boolean

#End Region


#Region " Constructors "

    ''' <summary>
    ''' Leaves the integers at 0, the strings at Nothing and Ativo_intc at False.
    ''' </summary>
    Public Sub New()
        ' Empty constructor
    End Sub


    Public Sub New( _
	  ByVal Num_intc As Integer, _
	  ByVal NumInt_intc As Integer, _
	  ByVal Configuracao_intc As String, _
	  ByVal Valor_intc As String, _
	  ByVal Ativo_intc As Boolean)

        ' Assigning through the Overridable properties means a subclass's setter override runs
        ' during construction.
        Me.Num_intc = Num_intc
        Me.NumInt_intc = NumInt_intc
        Me.Configuracao_intc = Configuracao_intc
        Me.Valor_intc = Valor_intc
        Me.Ativo_intc = Ativo_intc

    End Sub


#End Region


#Region " Public Properties "

	Public Overridable Property Num_intc() As Integer
		Get
			Return _Num_intc
     	End Get
			Set(ByVal value As Integer)
				_Num_intc = value
			End Set
    End Property


	Public Overridable Property NumInt_intc() As Integer
		Get
			Return _NumInt_intc
     	End Get
			Set(ByVal value As Integer)
				_NumInt_intc = value
			End Set
    End Property


	Public Overridable Property Configuracao_intc() As String
		Get
			Return _Configuracao_intc
     	End Get
			Set(ByVal value As String)
				_Configuracao_intc = value
			End Set
    End Property


	Public Overridable Property Valor_intc() As String
		Get
			Return _Valor_intc
     	End Get
			Set(ByVal value As String)
				_Valor_intc = value
			End Set
    End Property


	Public Overridable Property Ativo_intc() As Boolean
		Get
			Return _Ativo_intc
     	End Get
			Set(ByVal value As Boolean)
				_Ativo_intc = value
			End Set
    End Property


#End Region

#Region " Column name collection "

    ''' <summary>
    ''' This is not Overrides, so a call made through an Info-typed reference does not reach it.
    ''' </summary>
    Overloads Function ColumnNames() As _IntegracaoConfig.IntegracaoConfigColumnNames

        ' This Static local persists per instance, so each object creates its column-name object
        ' once and returns it on every later call.
        Static _ColumnNames As _IntegracaoConfig.IntegracaoConfigColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _IntegracaoConfig.IntegracaoConfigColumnNames
        End If
        ' The cast to the variable's own type has no effect.
        Return CType(_ColumnNames, _IntegracaoConfig.IntegracaoConfigColumnNames)

    End Function

#End Region

End Class
