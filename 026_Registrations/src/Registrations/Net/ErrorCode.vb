' Enumerates result and failure codes. Most members carry explicit values: 1 to 9, 651, and 403
' and 404 beside them.
Namespace Registrations.Net
Public Enum ErrorCode
    LICENCES_NUMBERS_EXCEEDED = 1
    CONTRACT_DATE_EXCEEDED = 2
    NO_CONTRACT_IS_ASSOCIATED_WITH_SERIAL = 3
    AUTHENTICATION_FAILURE = 4
    USER_NOT_ASSOCIATED_WITH_ANY_COMPANY = 5
    UNKNOWN = 6
    FREETRIALEXPIRED = 7
    FORM_PARDOT_NEEDED = 8
    MAIL_VALIDATION_WRONG = 9
    ERR_INTERNET_DISCONNECTED = 651
    ERR403 = 403
    ERR404 = 404
    ''' <summary>
    ''' Takes 405, one past ERR404. Each later unnumbered member adds one, up to 416, so reordering
    ''' or inserting members changes their values.
    ''' </summary>
    MachineNotValidated
    AlreadyActivatedWithThisMachine
    RequestLimitAchieved
    BlackListed
    BlackListedInPardot
    ToolNotKnown
    ServerError
    ServerUnavailable
    validationMail
    validationMailWeb
    NotFound
    PleaseActivateProductFirst
End Enum
End Namespace
