' Test helpers: find Form1's controls by name, click them, and let the form's timer run.
Module Ui
    Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return DirectCast(form.Controls(name), T)
    End Function

    ' Clicks the button; a MessageBox that the click opens is closed and its text handed back (else Nothing).
    Function Click(ByVal form As Form, ByVal name As String) As String
        Dim text As String = Nothing
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick,
            Sub()
                For Each open As Form In Application.OpenForms
                    Dim message As Reflection.FieldInfo = open.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    If message IsNot Nothing Then
                        text = CStr(message.GetValue(open))
                        open.Close()
                        Exit For
                    End If
                Next
            End Sub
        closer.Start()
        Find(Of Button)(form, name).PerformClick()
        closer.Dispose()
        Return text
    End Function

    Function Readout(ByVal form As Form) As String()
        Return Find(Of ListBox)(form, "List_PDOData").Items.Cast(Of String)().ToArray()
    End Function

    ' Lets the form's timer run until the condition holds or the time is up; returns the condition.
    Function WaitFor(ByVal condition As Func(Of Boolean), ByVal milliseconds As Integer) As Boolean
        Dim clock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do Until condition()
            If clock.ElapsedMilliseconds > milliseconds Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function
End Module
