Option Strict On

Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAU.DAL

	''' <remarks>
	''' ''' Classe que encapsula uma linha da tabela <strong>ApuracaoCPRBParcela</strong> do banco de dados.
	''' </remarks>	
