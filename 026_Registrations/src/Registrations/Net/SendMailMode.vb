' Lists send modes; Standard and SaveRequest implicitly become 2 and 3.
Namespace Registrations.Net
Public Enum SendMailMode
    MANUAL = 0
    AUTO = 1
    Standard
    SaveRequest
End Enum
End Namespace
