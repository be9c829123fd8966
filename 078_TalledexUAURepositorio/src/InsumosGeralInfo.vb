Imports Talledex.UAU.DAL
