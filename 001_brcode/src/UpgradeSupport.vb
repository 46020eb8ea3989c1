''' <summary>
''' Holds one shared DAO engine; UpdateRecord opens the database through its first workspace.
''' </summary>
Module UpgradeSupport
  Friend DAODBEngine_definst As New DAO.DBEngine
End Module
