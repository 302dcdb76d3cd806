''' <summary>
''' Holds connection, proxy, file and limit settings as Friend module fields, so all code in the
''' assembly shares one mutable copy.
''' </summary>
Module Globals

    ''''' SF API connection vars
    Friend globOrgID As String = ""
    ''' <summary>
    ''' Created when the module is initialized, so every caller uses this same wrapper instance.
    ''' </summary>
    Friend globalSForce As New SforceServiceWrapper
    Friend globalUpdateMax As Int32 = 100

    ''''' browse vars
    Friend globalFileName As String
    Friend globalFileNames As String()
    Friend globalUploadFileNames As String()
    Friend globalNumLogins As Long
    ''' <summary>
    ''' Starts False and is never set within this module.
    ''' </summary>
    Friend globalIsLogin As Boolean = False
    Friend globalUseProxy As Boolean
    Friend globalProxyServer As String
    Friend globalProxyPort As Integer
    Friend globalIWebProxy As System.Net.IWebProxy
    Friend globalProxyUserName As String
    Friend globalProxyPassword As String
    Friend globalProxyDomain As String

    Friend globalRetrieveMax As Int32 = 1000

    Friend badFields As String() = {"UserPermissionsMarketingUser", "UserPermissionsOfflineUser", "UserPermissionsWirelessUser"}

    Friend globalShowHelp As Boolean = True

    Friend globalEndpointURL As String = ""

    Friend globalVersion As String = "1.1"

End Module
