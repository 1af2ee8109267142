' Stands in for Outlook's object model (Microsoft.Office.Interop.Outlook), which can't be had
' here: the members the add-in calls, on the one explorer of the running stand-in.
Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olAppointmentItem = 1
    End Enum

    Public Enum OlViewType
        olTableView = 0
        olCalendarView = 1
    End Enum

    Public Enum OlImportance
        olImportanceHigh = 2
    End Enum

    Public Enum OlMeetingStatus
        olMeeting = 1
    End Enum

    Public Enum OlBusyStatus
        olTentative = 1
    End Enum

    Public Class Application
        ' Each New Application reaches the running stand-in's explorer, as it reaches the
        ' running Outlook there.
        Private Shared ReadOnly runningExplorer As New Explorer

        Public Function ActiveExplorer() As Explorer
            Return runningExplorer
        End Function

        Public Function CreateItem(ByVal itemType As OlItemType) As Object
            Return New AppointmentItem
        End Function
    End Class

    Public Class Explorer
        Public Property CurrentView As Object = New View
    End Class

    Public Class View
        Public Overridable ReadOnly Property ViewType As OlViewType
            Get
                Return OlViewType.olTableView
            End Get
        End Property
    End Class

    Public Class CalendarView
        Inherits View

        ''' <summary>
        ''' #1/1/4501# stands for no selection.
        ''' </summary>
        Public Property SelectedStartTime As Date = #1/1/4501#
        Public Property SelectedEndTime As Date = #1/1/4501#

        Public Overrides ReadOnly Property ViewType As OlViewType
            Get
                Return OlViewType.olCalendarView
            End Get
        End Property
    End Class

    Public Class Inspector
    End Class

    Public Class AppointmentItem
        Public Property Start As Date
        Public Property [End] As Date
        Public Property OptionalAttendees As String
        Public Property Subject As String
        Public Property Importance As OlImportance
        Public Property Location As String
        Public Property MeetingStatus As OlMeetingStatus
        Public Property BusyStatus As OlBusyStatus
        Public Property Body As String

        ''' <summary>
        ''' Shows the item as the stand-in can: its fields on standard output, the body last.
        ''' </summary>
        Public Sub Display()
            Console.WriteLine("Subject: " & Subject)
            Console.WriteLine("Location: " & Location)
            Console.WriteLine("Start: " & Start.ToString("yyyy-MM-dd HH:mm"))
            Console.WriteLine("End: " & [End].ToString("yyyy-MM-dd HH:mm"))
            Console.WriteLine("Importance: " & Importance.ToString)
            Console.WriteLine("MeetingStatus: " & MeetingStatus.ToString)
            Console.WriteLine("BusyStatus: " & BusyStatus.ToString)
            Console.WriteLine("OptionalAttendees: " & OptionalAttendees)
            Console.WriteLine("Body:")
            Console.WriteLine(Body)
        End Sub
    End Class

End Namespace
