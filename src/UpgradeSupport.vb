Option Strict Off
Option Explicit On
Module UpgradeSupport
	''' <summary>
	''' One DAO engine instance, created when the module is first used and shared by every caller.
	''' </summary>
	Public DAODBEngine_definst As New DAO.DBEngine
End Module
