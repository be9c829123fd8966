' Holds one record of accounting settings for a company group as a plain data object on top of
' Talledex.UAU.DAL.Info. It has a String group code and sixteen Byte settings, each kept in a
' protected backing field and exposed through an Overridable property. The full constructor sends
' every argument through those properties, so a subclass that overrides a setter also sees the
' construction values. ColumnNames returns a column-names object that is built lazily and cached
' separately for each instance.
Imports Talledex.UAU.Repositorio.Delegates
''' <summary>
''' AutoDual makes COM build a dual interface from every public member in declaration order. Adding,
''' removing or reordering properties or methods here changes the interface that early-bound COM
''' clients were compiled against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigContabilGrupoDeEmpresaInfo 
  Inherits Talledex.UAU.DAL.Info

#Region "Variaveis membros"
        ''' <summary>
        ''' These fields are Protected, so a subclass can read or write them directly and bypass the
        ''' Overridable properties. Code that depends on a setter override running must not assume
        ''' every change goes through that setter.
        ''' </summary>
        Protected _CodGrpEmp_ccep As String
        ''' <summary>
        ''' Each Byte setting accepts any value from 0 to 255 with no check here. A
        ''' default-constructed instance holds 0 in all of them and Nothing in the group code.
        ''' </summary>
        Protected _ContabilizarPrincipalJurosPrice_ccep As Byte
        Protected _ContabilizarFolhaEmpPagamento_ccep As Byte
        Protected _NaoAgruparLancDeposito_ccep As Byte
        Protected _NaoAgruparLancFolha_ccep As Byte
        Protected _ProcessarChequeEletronicos_ccep As Byte
        Protected _ProcessarChequesBorderos_ccep As Byte
        Protected _NaoQuebrarLinhaContabil_ccep As Byte
        Protected _ImprimirUsuarioRodapeContabil_ccep As Byte
        Protected _ContraPartidaExtratoRazao_ccep As Byte
        Protected _UtilizarHistContabilCAP_ccep As Byte
        Protected _HistContabilComplementarObrigatorio_ccep As Byte
        Protected _MostrarNominalHistPadrao_ccep As Byte
        Protected _ProcessarDescontoAntecipacao_ccep As Byte
        Protected _JuntarHistPersonCAPHistContabilPadrao_ccep As Byte
        Protected _ObrigarEscrituracaoECD_ccep As Byte
        Protected _AgruparLancContrapartida_ccep As Byte
#End Region

#Region "Construtores"
    ''' <summary>
    ''' Leaves every field at its type default: Nothing for the code and 0 for each Byte. Any other
    ''' value must be set property by property afterwards.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' The arguments are positional, and all sixteen settings share the Byte type, so swapping two
    ''' of them compiles without complaint. Their order follows the field declarations.
    ''' </summary>
    Public Sub New(ByVal CodGrpEmp_ccep As String,ByVal ContabilizarPrincipalJurosPrice_ccep As Byte,ByVal ContabilizarFolhaEmpPagamento_ccep As Byte,ByVal NaoAgruparLancDeposito_ccep As Byte,ByVal NaoAgruparLancFolha_ccep As Byte,ByVal ProcessarChequeEletronicos_ccep As Byte,ByVal ProcessarChequesBorderos_ccep As Byte,ByVal NaoQuebrarLinhaContabil_ccep As Byte,ByVal ImprimirUsuarioRodapeContabil_ccep As Byte,ByVal ContraPartidaExtratoRazao_ccep As Byte,ByVal UtilizarHistContabilCAP_ccep As Byte,ByVal HistContabilComplementarObrigatorio_ccep As Byte,ByVal MostrarNominalHistPadrao_ccep As Byte,ByVal ProcessarDescontoAntecipacao_ccep As Byte,ByVal JuntarHistPersonCAPHistContabilPadrao_ccep As Byte,ByVal ObrigarEscrituracaoECD_ccep As Byte,ByVal AgruparLancContrapartida_ccep As Byte) 
       ' Assigns through the properties rather than the fields. Overridden setters in a subclass
       ' therefore run during construction, before that subclass's own field initializers and
       ' constructor body have run.
       Me.CodGrpEmp_ccep=CodGrpEmp_ccep
       Me.ContabilizarPrincipalJurosPrice_ccep=ContabilizarPrincipalJurosPrice_ccep
       Me.ContabilizarFolhaEmpPagamento_ccep=ContabilizarFolhaEmpPagamento_ccep
       Me.NaoAgruparLancDeposito_ccep=NaoAgruparLancDeposito_ccep
       Me.NaoAgruparLancFolha_ccep=NaoAgruparLancFolha_ccep
       Me.ProcessarChequeEletronicos_ccep=ProcessarChequeEletronicos_ccep
       Me.ProcessarChequesBorderos_ccep=ProcessarChequesBorderos_ccep
       Me.NaoQuebrarLinhaContabil_ccep=NaoQuebrarLinhaContabil_ccep
       Me.ImprimirUsuarioRodapeContabil_ccep=ImprimirUsuarioRodapeContabil_ccep
       Me.ContraPartidaExtratoRazao_ccep=ContraPartidaExtratoRazao_ccep
       Me.UtilizarHistContabilCAP_ccep=UtilizarHistContabilCAP_ccep
       Me.HistContabilComplementarObrigatorio_ccep=HistContabilComplementarObrigatorio_ccep
       Me.MostrarNominalHistPadrao_ccep=MostrarNominalHistPadrao_ccep
       Me.ProcessarDescontoAntecipacao_ccep=ProcessarDescontoAntecipacao_ccep
       Me.JuntarHistPersonCAPHistContabilPadrao_ccep=JuntarHistPersonCAPHistContabilPadrao_ccep
       Me.ObrigarEscrituracaoECD_ccep=ObrigarEscrituracaoECD_ccep
       Me.AgruparLancContrapartida_ccep=AgruparLancContrapartida_ccep
    End Sub

#End Region

#Region "Propriedades"
    
    ''' <summary>
    ''' The group code is stored exactly as given, including Nothing or an empty string; no trimming
    ''' or validation happens here.
    ''' </summary>
    Public Overridable Property CodGrpEmp_ccep() As String
        Get
            Return _CodGrpEmp_ccep
        End Get
        Set(ByVal value As String)
		    _CodGrpEmp_ccep = value
        End Set
    End Property

    
    ''' <summary>
    ''' Like every setting below it, this is a straight pass-through to its backing field.
    ''' Overriding it in a subclass also changes what the full constructor stores.
    ''' </summary>
    Public Overridable Property ContabilizarPrincipalJurosPrice_ccep() As Byte
        Get
            Return _ContabilizarPrincipalJurosPrice_ccep
        End Get
        Set(ByVal value As Byte)
		    _ContabilizarPrincipalJurosPrice_ccep = value
        End Set
    End Property

    
    Public Overridable Property ContabilizarFolhaEmpPagamento_ccep() As Byte
        Get
            Return _ContabilizarFolhaEmpPagamento_ccep
        End Get
        Set(ByVal value As Byte)
		    _ContabilizarFolhaEmpPagamento_ccep = value
        End Set
    End Property

    
    Public Overridable Property NaoAgruparLancDeposito_ccep() As Byte
        Get
            Return _NaoAgruparLancDeposito_ccep
        End Get
        Set(ByVal value As Byte)
		    _NaoAgruparLancDeposito_ccep = value
        End Set
    End Property

    
    Public Overridable Property NaoAgruparLancFolha_ccep() As Byte
        Get
            Return _NaoAgruparLancFolha_ccep
        End Get
        Set(ByVal value As Byte)
		    _NaoAgruparLancFolha_ccep = value
        End Set
    End Property

    
    Public Overridable Property ProcessarChequeEletronicos_ccep() As Byte
        Get
            Return _ProcessarChequeEletronicos_ccep
        End Get
        Set(ByVal value As Byte)
		    _ProcessarChequeEletronicos_ccep = value
        End Set
    End Property

    
    Public Overridable Property ProcessarChequesBorderos_ccep() As Byte
        Get
            Return _ProcessarChequesBorderos_ccep
        End Get
        Set(ByVal value As Byte)
		    _ProcessarChequesBorderos_ccep = value
        End Set
    End Property

    
    Public Overridable Property NaoQuebrarLinhaContabil_ccep() As Byte
        Get
            Return _NaoQuebrarLinhaContabil_ccep
        End Get
        Set(ByVal value As Byte)
		    _NaoQuebrarLinhaContabil_ccep = value
        End Set
    End Property

    
    Public Overridable Property ImprimirUsuarioRodapeContabil_ccep() As Byte
        Get
            Return _ImprimirUsuarioRodapeContabil_ccep
        End Get
        Set(ByVal value As Byte)
		    _ImprimirUsuarioRodapeContabil_ccep = value
        End Set
    End Property

    
    Public Overridable Property ContraPartidaExtratoRazao_ccep() As Byte
        Get
            Return _ContraPartidaExtratoRazao_ccep
        End Get
        Set(ByVal value As Byte)
		    _ContraPartidaExtratoRazao_ccep = value
        End Set
    End Property

    
    Public Overridable Property UtilizarHistContabilCAP_ccep() As Byte
        Get
            Return _UtilizarHistContabilCAP_ccep
        End Get
        Set(ByVal value As Byte)
		    _UtilizarHistContabilCAP_ccep = value
        End Set
    End Property

    
    Public Overridable Property HistContabilComplementarObrigatorio_ccep() As Byte
        Get
            Return _HistContabilComplementarObrigatorio_ccep
        End Get
        Set(ByVal value As Byte)
		    _HistContabilComplementarObrigatorio_ccep = value
        End Set
    End Property

    
    Public Overridable Property MostrarNominalHistPadrao_ccep() As Byte
        Get
            Return _MostrarNominalHistPadrao_ccep
        End Get
        Set(ByVal value As Byte)
		    _MostrarNominalHistPadrao_ccep = value
        End Set
    End Property

    
    Public Overridable Property ProcessarDescontoAntecipacao_ccep() As Byte
        Get
            Return _ProcessarDescontoAntecipacao_ccep
        End Get
        Set(ByVal value As Byte)
		    _ProcessarDescontoAntecipacao_ccep = value
        End Set
    End Property

    
    Public Overridable Property JuntarHistPersonCAPHistContabilPadrao_ccep() As Byte
        Get
            Return _JuntarHistPersonCAPHistContabilPadrao_ccep
        End Get
        Set(ByVal value As Byte)
		    _JuntarHistPersonCAPHistContabilPadrao_ccep = value
        End Set
    End Property

    
    Public Overridable Property ObrigarEscrituracaoECD_ccep() As Byte
        Get
            Return _ObrigarEscrituracaoECD_ccep
        End Get
        Set(ByVal value As Byte)
		    _ObrigarEscrituracaoECD_ccep = value
        End Set
    End Property

    
    Public Overridable Property AgruparLancContrapartida_ccep() As Byte
        Get
            Return _AgruparLancContrapartida_ccep
        End Get
        Set(ByVal value As Byte)
		    _AgruparLancContrapartida_ccep = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Returns a column-names object that is created on the first call and cached in a Static
    ''' local. Because this is an instance method, VB keeps that local per instance, so each Info
    ''' object builds its own and every later call on it returns the same reference.
    ''' </summary>
    Public Function ColumnNames() As _ConfigContabilGrupoDeEmpresa.ConfigContabilGrupoDeEmpresaColumnNames
        Static _ColumnNames As _ConfigContabilGrupoDeEmpresa.ConfigContabilGrupoDeEmpresaColumnNames
        ' Creation is lazy, so nothing is allocated for instances whose ColumnNames is never
        ' called.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ConfigContabilGrupoDeEmpresa.ConfigContabilGrupoDeEmpresaColumnNames
        End If
        ' Callers share the returned reference, so any state they change on it is seen by later
        ' callers on the same instance.
        Return _ColumnNames
    End Function

End Class   
