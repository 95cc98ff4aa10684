''' <summary>
''' How the copy is licensed. The registry keeps it under License/LicenseType as "Standalone",
''' "Network" or "NetworkGlobal".
''' </summary>
Public Enum License_Type
    Standalone
    Network
    GlobalNetwork
End Enum
