''' <summary>
''' Handles the form's two buttons. Export asks for a target file and, only if the dialog returns
''' OK, passes the grid and the chosen name to Export_DGV_to_csv, then reports its Export_OK flag in
''' a box. Help builds get_Help from the shipped file name.
''' </summary>
Public Class Main_Form
    ''' <summary>
    ''' Name of the help file that the build copies beside the executable.
    ''' </summary>
    Public Const HELP_FileName As String = "DvbViewerSignalMonitor_Help.txt"

    Private Sub Button_Export_Click(sender As Object, e As EventArgs) Handles Button_Export.Click
        If SaveFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            Dim csv As New Export_DGV_to_csv(DataGridView1, SaveFileDialog1.FileName)
            If csv.Export_OK = True Then
                MessageBox.Show("CSV-File written:" & vbCrLf & SaveFileDialog1.FileName, "Export as CSV-File", MessageBoxButtons.OK)
            Else
                MessageBox.Show("CSV-File not written:" & vbCrLf & SaveFileDialog1.FileName, "Export as CSV-File", MessageBoxButtons.OK)
            End If
        End If
    End Sub

    Private Sub Button_Help_Click(sender As Object, e As EventArgs) Handles Button_Help.Click
        ' Constructing get_Help does all the work, including any error box.
        Dim help As New get_Help(HELP_FileName)
    End Sub
End Class
