Imports System.IO

Public Class HelpTests
    ''' <summary>
    ''' Constructs get_Help under the given culture and returns the boxes its constructor showed, as
    ''' caption|text.
    ''' </summary>
    Private Shared Function BoxesOfHelp(ByVal cultureName As String, ByVal helpFileName As String) As List(Of String)
        Dim help As get_Help = Nothing
        Return BoxesShownBy(cultureName, Sub() help = New get_Help(helpFileName))
    End Function

    <Fact>
    Public Sub Help_finds_the_shipped_file_beside_the_executable()
        ' Passes as long as no not-found box appears, so the help file must sit beside the test
        ' assembly.
        Assert.DoesNotContain(BoxesOfHelp("en-US", Main_Form.HELP_FileName), Function(box) box.StartsWith("Help-File not found!"))
    End Sub

    <Fact>
    Public Sub Help_names_what_it_could_not_find()
        Dim appPath As String = Path.GetDirectoryName(GetType(get_Help).Assembly.Location)

        ' A missing file is named by its full path, the assembly folder and the name joined by a
        ' backslash.
        Assert.Equal({"Help-File not found!|" & appPath & "\missing.txt"}, BoxesOfHelp("en-US", "missing.txt"))
        Assert.Equal({"Hilfe-Datei nicht gefunden!|" & appPath & "\missing.txt"}, BoxesOfHelp("de-DE", "missing.txt"))
        ' An empty name gives a different box whose caption names get_Help.
        Assert.Equal({"Error: <get_Help>|HelpFile not found!"}, BoxesOfHelp("en-US", ""))
    End Sub
End Class
