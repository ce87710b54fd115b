' Passes the database manager and parent straight to ManagerBase and adds no members.
Imports PRIDARIX.CyriVik.DataAccessLayer

Public Class UserManager
Inherits ManagerBase

#Region " Ctors "

Public Sub New(ByVal dbManager As DbManager, ByVal parent As InfoManager)
MyBase.New(dbManager, parent)

End Sub

#End Region

End Class
