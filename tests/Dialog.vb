Imports System.Reflection
Imports System.Runtime.ExceptionServices

' One WinForms thread at a time: the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Plays the user's part in a dialog that is shown as its caller shows it, with ShowDialog.
''' </summary>
Module Dialog
    ''' <summary>
    ''' Shows form, runs act once it is up and closes the form if act left it open. Each message
    ''' box that opens meanwhile is closed at once; their texts are returned.
    ''' </summary>
    Function Run(ByVal form As Form, ByVal act As Action) As List(Of String)
        Dim messages As New List(Of String)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim boxes As New Timer With {.Interval = 20}
        AddHandler boxes.Tick, Sub() CloseMessageBoxes(messages)
        AddHandler form.Shown,
            Sub()
                boxes.Start()
                Try
                    act()
                Catch ex As Exception
                    failure = ExceptionDispatchInfo.Capture(ex)
                End Try
                boxes.Dispose()
                If form.Visible Then form.Close()
            End Sub
        form.ShowDialog()
        If failure IsNot Nothing Then failure.Throw()
        Return messages
    End Function

    ' Mono shows a message box as a form of its own, holding its text in msgbox_text.
    Private Sub CloseMessageBoxes(ByVal messages As List(Of String))
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
            Dim text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                messages.Add(CStr(text.GetValue(box)))
                box.Close()
            End If
        Next
    End Sub
End Module
