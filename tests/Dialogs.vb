Imports System.Reflection

' The forms share the service stand-in's folder and the settings folder: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's forms as a user would, answering the modal dialogs that they open.
''' </summary>
Friend Module Dialogs

    ''' <summary>
    ''' Opens the administrator form as the program does: Show runs its Load.
    ''' </summary>
    Function OpenAdministrator() As LicenseServerAdministratorForm
        Dim form As New LicenseServerAdministratorForm
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Runs action while a timer answers each message box that it opens with answer, and hands
    ''' each other dialog to onDialog. Returns the message boxes' texts.
    ''' </summary>
    Function Answering(ByVal answer As DialogResult, ByVal action As Action, Optional ByVal onDialog As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim seen As New HashSet(Of Form)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    ' Stopped while a dialog is handled, so that a message box opened meanwhile is
                    ' left to the handler's own Answering.
                    timer.Stop()
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        If (Not f.Modal OrElse Not seen.Add(f)) Then Continue For
                        If (f.GetType().Name = "MessageBoxForm") Then
                            texts.Add(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                            f.DialogResult = answer
                        ElseIf (onDialog IsNot Nothing) Then
                            onDialog(f)
                        End If
                    Next
                    timer.Start()
                End Sub
            timer.Start()
            action()
        End Using
        Return texts
    End Function

End Module
