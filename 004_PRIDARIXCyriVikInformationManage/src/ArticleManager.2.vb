Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports System.Collections.Generic
Partial Public Class ArticleManager
    Inherits ManagerBase


#Region " Ctors "
    ' The constructor stands once, in ArticleManager.vb.
    'Public Sub New(ByVal dbManager As DbManager, ByVal parent As InfoManager)
    '    MyBase.New(dbManager, parent)
    'End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' The call returns nothing, so any results for the structure articles can only come back
    ''' through the dictionary passed in.
    ''' </summary>
    Public Sub LoadMatrixAssignmentIdsForStructureArticles(ByVal structureArticles As Dictionary(Of String, Dictionary(Of Integer, Boolean)))
        DbManager.TblArticle_LoadMatrixAssignmentIdsForStructureArticles(structureArticles)
    End Sub

#End Region

End Class
