Partial Public Class ClCounters

    ''' <summary>
    ''' The client of the counter web service, made by GetInstance when the storage format is
    ''' WEB (or the caller asks for it); Nothing otherwise or when it could not be set up.
    ''' </summary>
    Public Property ControllerWeb As SmartCounterWeb.SmartCounterWebController

End Class
