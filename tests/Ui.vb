Imports System.Threading
Imports System.Windows.Forms

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Runs program code that shows MsgBox dialogs and answers each one.</summary>
Public Module Ui
    ''' <summary>Runs action on an STA thread; every message box is answered with reply. Returns their texts.</summary>
    Public Function Run(action As Action, Optional reply As DialogResult = DialogResult.OK) As List(Of String)
        ' seen is filled on the worker thread and read only after Join.
        Dim seen As New List(Of String)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                ' A Forms Timer ticks only while its thread pumps messages. A
                                ' modal MsgBox runs its own message loop, so the timer fires while
                                ' the dialog is open.
                                Dim tm As New System.Windows.Forms.Timer With {.Interval = 100}
                                AddHandler tm.Tick, Sub()
                                                        ' OpenForms is copied first, because closing a
                                                        ' dialog changes the collection.
                                                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                            If f.GetType().FullName.Contains("MessageBox") Then
                                                                ' The text comes from the private msgbox_text field
                                                                ' when the type has it, otherwise from the form's
                                                                ' caption.
                                                                Dim fld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                                seen.Add(If(fld Is Nothing, f.Text, CStr(fld.GetValue(f))))
                                                                ' Setting DialogResult closes the modal form and
                                                                ' returns reply to the code that showed it.
                                                                f.DialogResult = reply
                                                            End If
                                                        Next
                                                    End Sub
                                tm.Start()
                                Try
                                    action()
                                Catch ex As Exception
                                    ' An exception on this thread would not fail the test, so it
                                    ' is kept and rethrown at the end.
                                    failure = ex
                                End Try
                                tm.Dispose()
                            End Sub)
        ' WinForms forms and dialogs need a single-threaded apartment.
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ' If a dialog is never answered, the thread never ends and Join times out after 60
        ' seconds.
        Assert.True(t.Join(60000), "a dialog was left open")
        If failure IsNot Nothing Then Throw New Exception("action failed", failure)
        Return seen
    End Function
End Module
