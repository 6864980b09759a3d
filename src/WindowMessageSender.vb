''' <summary>
''' The busy state of the application, shown as its wait cursor.
''' </summary>
Public Module WindowMessageSender

    Public Sub chgChampThread(ByVal turnOn As Boolean)
        Application.UseWaitCursor = turnOn
    End Sub

End Module
