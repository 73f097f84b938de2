Imports RENNENIA

''' <summary>
''' A data folder made by the program's own MakeNewDataPath and EstablishMinConfigs, with a user
''' signed in as the login leaves it: tests begin behind the licence check.
''' </summary>
Public Module DataFolder
    ''' <summary>Returns the folder as a Unix path ending in "/"; NetworkDrive holds it with backslashes.</summary>
    Public Function NewDataFolder(ByVal name As String, Optional ByVal userLevel As Integer = &H3FFFF) As String
        Dim dir As String = NewFolder(name)
        PDM1.LocalAppPath = WinPath(AppDir)
        PDM1.LocalDataPath = WinPath(NewFolder(name & "LOCAL"))
        PDM1.NetworkDrive = WinPath(dir)
        PDM1.MakeNewDataPath(PDM1.NetworkDrive)
        CustCfg.EstablishMinConfigs()
        PDM1.UserName = "ADMIN"
        PDM1.level = userLevel
        Return dir
    End Function
End Module
