Imports System.Globalization
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs an action in the given culture and closes every message box it shows, returning each box
''' as "caption|text". The text is read from the field of Mono's message box form.
''' </summary>
Friend Module MessageBoxes
    Function BoxesShownBy(ByVal cultureName As String, ByVal action As Action) As List(Of String)
        Dim boxes As New List(Of String)
        Thread.CurrentThread.CurrentCulture = New CultureInfo(cultureName)
        Using closer As New System.Windows.Forms.Timer With {.Interval = 200}
            AddHandler closer.Tick,
                Sub()
                    For Each box As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                        Dim textField As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        boxes.Add(box.Text & "|" & If(textField Is Nothing, "", CStr(textField.GetValue(box))))
                        box.Close()
                    Next
                End Sub
            closer.Start()
            action()
        End Using
        Return boxes
    End Function
End Module
