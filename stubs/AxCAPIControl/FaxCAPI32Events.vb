' Stand-in for the event data classes of the ISDN CAPI fax card control (AxCAPIControl.AxFaxCAPI32).
Namespace AxCAPIControl

    ''' <summary>
    ''' Each class only keeps its constructor arguments in public fields for the fax control's event
    ''' handlers.
    ''' </summary>
    Public Class __FaxCAPI32_CallProgressEvent
        Public info As String
        Public Sub New(info As String)
            Me.info = info
        End Sub
    End Class

    Public Class __FaxCAPI32_ConnectedEvent
        Public toNumber As String
        Public Sub New(toNumber As String)
            Me.toNumber = toNumber
        End Sub
    End Class

    Public Class __FaxCAPI32_DebuggingMessageEvent
        Public msg As String
        Public Sub New(msg As String)
            Me.msg = msg
        End Sub
    End Class

    Public Class __FaxCAPI32_DebugPrintEvent
        Public msg As String
        Public Sub New(msg As String)
            Me.msg = msg
        End Sub
    End Class

    Public Class __FaxCAPI32_FaxSentEvent
        Public fullSuccess As Boolean
        Public Sub New(fullSuccess As Boolean)
            Me.fullSuccess = fullSuccess
        End Sub
    End Class

    Public Class __FaxCAPI32_IncomingCallEvent
        Public calledNr As String
        Public callingNr As String
        Public Sub New(calledNr As String, callingNr As String)
            Me.calledNr = calledNr
            Me.callingNr = callingNr
        End Sub
    End Class

End Namespace
