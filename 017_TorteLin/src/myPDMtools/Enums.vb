Namespace myPDMtools

    ''' <summary>State of the licence check that Generate keeps between calls.</summary>
    Public Enum enmLicence
        NoLicence = 0
        ValideLicence = 1
    End Enum

    ''' <summary>The tools whose vault event (hook) can be switched on in the settings.</summary>
    Public Enum enmtoolsEvents
        SerialNumber = 0
        PDMRebuilt = 1
        ' Names the hooks pass: serial numbers on PreAdd/PostUnlock, the rebuild list on PostAdd.
        tolserialNumber = SerialNumber
        tolLogin = PDMRebuilt
    End Enum

    ''' <summary>Whether a tool's event is switched on; NoEvent is 0, so it compares equal to False.</summary>
    Public Enum enmStatusEvents
        NoEvent = 0
        EventActive = 1
    End Enum

    ''' <summary>How the settings dialog ended.</summary>
    Public Enum enresult
        OK = 0
        Cancel = 1
        NoRegistration = 2
        usedNoAutorized = 3
    End Enum

End Namespace

Namespace EpdmTraceWorkflow

    ''' <summary>The failures that CustomException reports.</summary>
    Public Enum ErrorCode
        NO_WORKFLOW_ASSOCIATED_WITH_THIS_DOCUMENT = 1
    End Enum

End Namespace
