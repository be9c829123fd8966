' Supplies a fixed catalog of employee data categories to COM clients as read-only properties of
' one class. Each getter constructs a fresh EnumeradorBase from a hard-coded integer code and a
' Portuguese display text, so the class holds no fields and no state is shared between properties
' or callers. Properties can be read in any order and any number of times, and each read yields
' the same code and text. Because the codes are literals inside the getters, adding or renumbering
' a category means editing only the matching getter.
Imports System.Runtime.InteropServices

''' <summary>
''' Exposed to COM. Each property is one employee data category, with a numeric code and a display
''' text.
''' </summary>
<ComClass()> _
Public Class EnDadosFuncionario
    ''' <summary>
    ''' Every read builds a new EnumeradorBase; no instance is cached or shared between reads.
    ''' </summary>
    Public ReadOnly Property Funcao() As EnumeradorBase
        Get
            ' Codes run from 1 to 29 in declaration order, with no gaps and no code 0.
            Return New EnumeradorBase(1, "Função")
        End Get
    End Property
    ''' <summary>
    ''' Because each read calls New, two reads of CBO are separate objects and comparing them with
    ''' Is gives False, so object identity never matches across reads; only the carried code and
    ''' text stay equal.
    ''' </summary>
    Public ReadOnly Property CBO() As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "CBO")
        End Get
    End Property

    Public ReadOnly Property FuncaoIRRF() As EnumeradorBase
        Get
            ' Code 3 is a separate category from Funcao at code 1 even though both texts start
            ' with "Função", so matching categories by a text prefix would conflate them.
            Return New EnumeradorBase(3, "Função do IRRF")
        End Get
    End Property

    Public ReadOnly Property Cargos() As EnumeradorBase
        Get
            Return New EnumeradorBase(4, "Cargos")
        End Get
    End Property

    Public ReadOnly Property Departamentos() As EnumeradorBase
        Get
            Return New EnumeradorBase(5, "Departamentos")
        End Get
    End Property

    Public ReadOnly Property GrauInstrucao() As EnumeradorBase
        Get
            Return New EnumeradorBase(6, "Grau de instrução")
        End Get
    End Property
    Public ReadOnly Property Raca() As EnumeradorBase
        Get
            Return New EnumeradorBase(7, "Raça")
        End Get
    End Property
    Public ReadOnly Property GrauParentesco() As EnumeradorBase
        Get
            Return New EnumeradorBase(8, "Grau de parentesco")
        End Get
    End Property

    Public ReadOnly Property SituacaoMilitar() As EnumeradorBase
        Get
            Return New EnumeradorBase(9, "Situação militar")
        End Get
    End Property

    Public ReadOnly Property CategTrabalhador() As EnumeradorBase
        Get
            Return New EnumeradorBase(10, "Categoria do trabalhador")
        End Get
    End Property
    Public ReadOnly Property SituacaoRAIS() As EnumeradorBase
        Get
            ' SituacaoRAIS (11) and SituacaoFunc (12) both describe a situation but keep distinct
            ' adjacent codes; swapping the two literals would change which category each property
            ' reports without any compile error.
            Return New EnumeradorBase(11, "Situação da RAIS")
        End Get
    End Property

    Public ReadOnly Property SituacaoFunc() As EnumeradorBase
        Get
            Return New EnumeradorBase(12, "Situação do funcionário")
        End Get
    End Property
    Public ReadOnly Property VinculoEmpregaticio() As EnumeradorBase
        Get
            Return New EnumeradorBase(13, "Vinculo empregatício")
        End Get
    End Property

    Public ReadOnly Property Movimentacao() As EnumeradorBase
        Get
            ' Movimentacao gets 14 because it sits between the employment-bond code 13 and the
            ' schedule code 15; its number comes from its position in the sequence, not from its
            ' name.
            Return New EnumeradorBase(14, "Movimentação")
        End Get
    End Property

    Public ReadOnly Property Horarios() As EnumeradorBase
        Get
            Return New EnumeradorBase(15, "Horários")
        End Get
    End Property
    Public ReadOnly Property TrechosValeTransp() As EnumeradorBase
        Get
            Return New EnumeradorBase(16, "Trechos de vale transportes")
        End Get
    End Property
    Public ReadOnly Property TipoRescisao() As EnumeradorBase
        Get
            Return New EnumeradorBase(17, "Tipo de rescisão")
        End Get
    End Property
    Public ReadOnly Property MotivoAfastamento() As EnumeradorBase
        Get
            ' Leave reasons (18) are kept apart from rescission types (17) and from dismissal
            ' reasons (28) further down, so these three termination-like categories have three
            ' distinct codes.
            Return New EnumeradorBase(18, "Motivo do afastamento")
        End Get
    End Property
    Public ReadOnly Property TipoVacina() As EnumeradorBase
        Get
            Return New EnumeradorBase(19, "Tipo de vacina")
        End Get
    End Property
    Public ReadOnly Property TipoOcorrencia() As EnumeradorBase
        Get
            Return New EnumeradorBase(20, "Tipo de ocorrência")
        End Get
    End Property
    Public ReadOnly Property SindFuncao() As EnumeradorBase
        Get
            ' Codes 21, 22 and 23 form an adjacent group of function-related union and category
            ' entries; 23 combines both ideas but is its own literal, not derived from 21 or 22.
            Return New EnumeradorBase(21, "Sindicato função")
        End Get
    End Property
    Public ReadOnly Property CategoriaFuncao() As EnumeradorBase
        Get
            Return New EnumeradorBase(22, "Categoria da função")
        End Get
    End Property
    Public ReadOnly Property CategSindFuncao() As EnumeradorBase
        Get
            Return New EnumeradorBase(23, "Categoria da função no sindicato ")
        End Get
    End Property
    ''' <summary>
    ''' The description is the plain text "eSocial", matching the property name.
    ''' </summary>
    Public ReadOnly Property ESocial() As EnumeradorBase
        Get
            Return New EnumeradorBase(24, "eSocial")
        End Get
    End Property
    Public ReadOnly Property Jornada() As EnumeradorBase
        Get
            Return New EnumeradorBase(25, "Jornada de trabalho")
        End Get
    End Property
    Public ReadOnly Property QuadroHorario() As EnumeradorBase
        Get
            ' Jornada (25), QuadroHorario (26) and QuadroJornada (27) are three separate codes,
            ' and Horarios at 15 is a fourth; similar wording in the texts does not mean the codes
            ' are shared.
            Return New EnumeradorBase(26, "Quadro de horário")
        End Get
    End Property
    Public ReadOnly Property QuadroJornada() As EnumeradorBase
        Get
            Return New EnumeradorBase(27, "Jornada do quadro de horário")
        End Get
    End Property

    Public ReadOnly Property MotivoDesligamento() As EnumeradorBase
        Get
            Return New EnumeradorBase(28, "Motivo de desligamento do trabalhador")
        End Get
    End Property

    ''' <summary>
    ''' Highest code in use; a new category takes 30.
    ''' </summary>
    Public ReadOnly Property TipoEvento() As EnumeradorBase
        Get
            Return New EnumeradorBase(29, "Tipo do evento")
        End Get
    End Property

End Class
