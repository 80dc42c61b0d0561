''' <summary>
''' Shared version numbers and registration state; the version pair gates serial verification.
''' </summary>
Module GlobalVars

    Public giProdMajor As Integer = 0
    Public giProdMinor As Integer = 0

    Public gbRegistered As Boolean
    Public gsDBase As String
    Public gsReader As String
    Public gsRefresh As Boolean

End Module
