Imports System.IO
Imports System.Text

Public Class ExportTests
    ''' <summary>
    ''' Takes the one grid on a new Main_Form; Single fails the test if there are none or several.
    ''' </summary>
    Private Shared Function MainFormGrid() As DataGridView
        Return New Main_Form().Controls.OfType(Of DataGridView)().Single()
    End Function

    <Fact>
    Public Sub Export_writes_quoted_UTF8_lines_and_replaces_the_old_file()
        Dim grid As DataGridView = MainFormGrid()
        grid.Rows.Add("11836", "75")
        ' A Nothing cell must come out as an empty quoted field.
        grid.Rows.Add("12188", Nothing)
        ' Embedded quotes are doubled and the comma stays inside the quotes, so 12226 "V" becomes
        ' "12226 ""V""" and 68,5 stays one field.
        grid.Rows.Add("12226 ""V""", "68,5")
        Dim fileName As String = Path.Combine(Path.GetTempPath(), "export_test.csv")
        ' The old content is longer than the export, so any stale tail would remain if the file
        ' were overwritten in place rather than replaced.
        File.WriteAllText(fileName, "an old file, longer than the export that replaces it" & New String("x"c, 200))

        Dim csv As New Export_DGV_to_csv(grid, fileName)

        Assert.True(csv.Export_OK)
        ' Every line, the last included, ends with Environment.NewLine, hence the trailing empty
        ' element; the bytes must also start with the UTF-8 preamble.
        Dim expected As String = String.Join(Environment.NewLine, {"""Freq"",""Level""", """11836"",""75""", """12188"",""""", """12226 """"V"""""",""68,5""", ""})
        Assert.Equal(Encoding.UTF8.GetPreamble().Concat(Encoding.UTF8.GetBytes(expected)).ToArray(), File.ReadAllBytes(fileName))
    End Sub

    <Fact>
    Public Sub Export_with_a_name_of_four_characters_writes_nothing()
        ' A name of only four characters, like ".csv", is refused before anything is written.
        Dim csv As New Export_DGV_to_csv(MainFormGrid(), ".csv")

        Assert.False(csv.Export_OK)
        Assert.False(File.Exists(".csv"))
    End Sub

    <Fact>
    Public Sub Export_errors_show_a_box_in_the_users_language_and_leave_Export_OK_False()
        Dim csv As Export_DGV_to_csv = Nothing
        Dim missingFolder As String = Path.Combine(Path.GetTempPath(), "no_such_folder", "export.csv")

        ' A Nothing grid gives exactly one box, worded in the current culture: English here,
        ' German below.
        Assert.Equal({"Export as CSV-File|Error: DataGrid is empty!"}, BoxesShownBy("en-US", Sub() csv = New Export_DGV_to_csv(Nothing, "export.csv")))
        Assert.False(csv.Export_OK)
        Assert.Equal({"Export als CSV-Datei|Fehler: DataGrid ist leer!"}, BoxesShownBy("de-DE", Sub() csv = New Export_DGV_to_csv(Nothing, "export.csv")))
        ' A folder that does not exist makes the write fail, which is reported in a box captioned
        ' Info - IO-Exception.
        Dim ioBoxes As List(Of String) = BoxesShownBy("en-US", Sub() csv = New Export_DGV_to_csv(MainFormGrid(), missingFolder))
        Assert.StartsWith("Info - IO-Exception|", ioBoxes.Single())
        Assert.False(csv.Export_OK)
    End Sub
End Class
