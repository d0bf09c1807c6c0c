' bmBK3: the store this program runs for (set from the settings by bmBase.LoadSettings).
Public Module bmBK3

    Public gStoreID As String = ""

End Module
