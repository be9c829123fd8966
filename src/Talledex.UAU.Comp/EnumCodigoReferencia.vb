' Publishes a fixed set of numbered code-reference categories for COM and .NET callers, each as a
' read-only property that pairs an integer code with a Portuguese description. The object holds no
' state. Every read of a property builds a new EnumeradorBase from the literal code and text in
' its getter, so a category's number can only be changed by editing that getter.
Imports Talledex.Fmk

''' <summary>
''' ComClass exposes the class and its public properties to COM clients as well as to .NET code.
''' </summary>
<ComClass()> _
Public Class EnumCodigoReferencia


    ''' <summary>
    ''' Each read returns a new instance, so compare categories by Codigo rather than by object
    ''' reference.
    ''' </summary>
    Public ReadOnly Property Raca() As EnumeradorBase
        Get
            Return New EnumeradorBase(1, "Raça")
        End Get
    End Property
    Public ReadOnly Property GrauInstrucao() As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "Grau de Instrução")
        End Get
    End Property
    Public ReadOnly Property GrauParentesco() As EnumeradorBase
        Get
            Return New EnumeradorBase(3, "Grau de Parentesco")
        End Get
    End Property
    Public ReadOnly Property CategoriaTrabalhador() As EnumeradorBase
        Get
            Return New EnumeradorBase(4, "Categoria do trabalhador")
        End Get
    End Property
    Public ReadOnly Property RubricaIncidenciaINSS() As EnumeradorBase
        Get
            Return New EnumeradorBase(5, "Rubrica com Incidência no INSS")
        End Get
    End Property
    Public ReadOnly Property RubricaIncidenciaIRRF() As EnumeradorBase
        Get
            Return New EnumeradorBase(6, "Códigos de Incidência Tributária da Rubrica para o IRRF")
        End Get
    End Property
    Public ReadOnly Property RubricaIncidenciaFGTS() As EnumeradorBase
        Get
            Return New EnumeradorBase(7, "Rubrica com Incidência no FGTS")
        End Get
    End Property
    ''' <summary>
    ''' The numbering here jumps from 7 to 9; no property in this class returns code 8.
    ''' </summary>
    Public ReadOnly Property MotivoAfastamento() As EnumeradorBase
        Get
            Return New EnumeradorBase(9, "Motivo do afastamento SEFIP")
        End Get
    End Property
    Public ReadOnly Property TipoAvisoPrevio() As EnumeradorBase
        Get
            Return New EnumeradorBase(10, "Tipo do aviso prévio")
        End Get
    End Property
    Public ReadOnly Property MotivoCancelamentoAvisoPrevio() As EnumeradorBase
        Get
            Return New EnumeradorBase(11, "Motivo do cancelamento do aviso prévio")
        End Get
    End Property
    Public ReadOnly Property TipoReintegracao() As EnumeradorBase
        Get
            Return New EnumeradorBase(12, "Tipo de reintegração")
        End Get
    End Property
    Public ReadOnly Property TipoLocalAcidente() As EnumeradorBase
        Get
            Return New EnumeradorBase(13, "Tipo de local acidente")
        End Get
    End Property

    ''' <summary>
    ''' Returns code 13, the same code as TipoLocalAcidente, which is the highest code in this
    ''' class.
    ''' </summary>
    Public ReadOnly Property TamMaximo() As EnumeradorBase
        Get
            Return New EnumeradorBase(13, "TamMaximo")
        End Get
    End Property

End Class
