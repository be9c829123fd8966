Imports Talledex.UAU.DAL.UAUADODB
Imports System.Runtime.InteropServices

Namespace UAU.DAL
    ''' <summary>
    ''' Classe responsável por atender as atualizações necessarias.
    ''' </summary>
    ''' <remarks>Classe herda recurso de recordset principalmente para comparar valores.</remarks>
    <ClassInterface(ClassInterfaceType.AutoDual)> Public Class UAUrecordset
        Inherits RecordsetClass
        ''' <summary>
        ''' Armazena o Objeto para atualização.
        ''' </summary>
        ''' <remarks></remarks>
        Private _mysource As Command
        ''' <summary>
        ''' Command responsavel por atualizar o register.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MyCommand() As Command
            Get
                ' Fill sets this to the select command that produced the rows, so the recordset
                ' keeps track of its source.
                Return _mysource
            End Get
            Set(ByVal value As Command)
                _mysource = value
            End Set
        End Property

        ''' <summary>
        ''' Lets COM clients set the position by passing a plain Object. The value must be a
        ''' bookmark taken from this same recordset.
        ''' </summary>
        Public Sub SetBookmark(ByVal bookmark As Object)
            Me.Bookmark = bookmark
        End Sub
    End Class

End Namespace
