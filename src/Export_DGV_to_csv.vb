' Writes the rows of a DataGridView to a CSV file, with all the work done inside the constructor;
' the caller then reads Export_OK to learn the outcome. Export checks the inputs, deletes any
' existing target through kill_old_File, and only when that succeeds calls
' ExportDataGrid_To_CSV_File. That method writes a quoted header line followed by one quoted line
' per data row, in UTF-8. Failures are reported in message boxes, worded in German when the
' current culture name starts with "de", and they leave Export_OK False.
Imports System
Imports System.IO
Imports System.Text

Public Class Export_DGV_to_csv
    Public Const COLUMN_Separator As String = ","
    Public Const TEXT_Separator As String = Chr(34)        ' Chr(34) is "
    Private CSV_FileIsDefined As Boolean
    ''' <summary>
    ''' Result of the export that the constructor runs; it stays False unless
    ''' ExportDataGrid_To_CSV_File reports that the file was written.
    ''' </summary>
    Private _Export_OK As Boolean

    ''' <summary>
    ''' Success = True
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Export_OK As Boolean
        Get
            Return _Export_OK
        End Get
    End Property

    ''' <summary>
    ''' The export runs once, at construction, with the comma and double-quote constants, so each
    ''' export needs a new instance.
    ''' </summary>
    Public Sub New(ByVal dgv As DataGridView,
                   ByVal FileName As String)
        _Export_OK = False
        Export(dgv, FileName, COLUMN_Separator, TEXT_Separator)
    End Sub

    ''' <summary>
    ''' Major method - export as CSV-File
    ''' </summary>
    ''' <param name="dgv"></param>
    ''' <param name="FileName"></param>
    ''' <param name="COLUMN_Separator">often , or ; or #09</param>
    ''' <param name="TEXT_Separator">often " or circumflex accent ^"</param>
    ''' <remarks></remarks>
    Private Sub Export(ByVal dgv As DataGridView,
                       ByVal FileName As String,
                       COLUMN_Separator As String,
                       TEXT_Separator As String)

        ' Only a grid that is Nothing reaches the message branch. A FileName that is Nothing or
        ' has at most four characters (too short for a name plus ".csv") skips everything without
        ' a message and leaves Export_OK False.
        If Not (dgv Is Nothing) Then
            If Not (FileName Is Nothing) AndAlso (FileName.Length > 4) Then
                ' file.csv
                If kill_old_File(FileName, False) = True Then
                    _Export_OK = ExportDataGrid_To_CSV_File(dgv, FileName, System.Text.Encoding.UTF8, COLUMN_Separator, TEXT_Separator)
                Else
                    _Export_OK = False
                End If
            End If
        Else
            If is_Language_German_Active() = True Then
                MessageBox.Show("Fehler: DataGrid ist leer!", "Export als CSV-Datei", MessageBoxButtons.OK)
            Else
                MessageBox.Show("Error: DataGrid is empty!", "Export as CSV-File", MessageBoxButtons.OK)
            End If
            _Export_OK = False
        End If
    End Sub

    Private Function ExportDataGrid_To_CSV_File(ByVal dGridView As DataGridView,
                                                    ByVal Filename As String,
                                                    ByVal fileEncoding As System.Text.Encoding,
                                                    ByVal COLUMN_Separator As String,
                                                    ByVal TEXT_Separator As String) As Boolean

        Dim fileCSV_OK As Boolean = False
        Dim cellString As String = String.Empty
        Dim columnCount As Integer

        Try
            ' First of all the DataGridView must be updatet to gain valid cell values 
            dGridView.EndEdit()
            dGridView.Update()

            ' Create CSV file using Using structure
            Using outputFile As New StreamWriter(Filename, False, fileEncoding)

                ' Write the column header(s) first if needed
                For c As Integer = 0 To dGridView.Columns.Count - 1
                    ' Each header is wrapped in TEXT_Separator. The closing quote and
                    ' COLUMN_Separator are written only between columns, and the final closing
                    ' quote follows the loop, so headers Name and Age give "Name","Age".
                    outputFile.Write(TEXT_Separator)
                    If dGridView.Columns(c).HeaderText Is Nothing Then
                        outputFile.Write(String.Empty)
                    Else
                        outputFile.Write(dGridView.Columns(c).HeaderText)
                    End If
                    If (c < dGridView.Columns.Count - 1) Then
                        outputFile.Write(TEXT_Separator)
                        outputFile.Write(COLUMN_Separator)
                    End If
                Next
                outputFile.Write(TEXT_Separator)
                outputFile.Write(outputFile.NewLine)

                ' Write all entries
                columnCount = dGridView.Columns.Count - 1
                ' columnCount holds the last column index, not the number of columns. The
                ' placeholder new-row at the bottom of an editable grid is skipped, so it adds no
                ' empty line at the end of the file.
                For Each row As DataGridViewRow In dGridView.Rows
                    If (Not row.IsNewRow) Then
                        For c As Integer = 0 To columnCount
                            outputFile.Write(TEXT_Separator)
                            ' An empty cell becomes an empty quoted field, "", so every line keeps
                            ' the same field count as the header. A TEXT_Separator inside a value is
                            ' doubled, so quotes, separators and line breaks stay inside the field.
                            If row.Cells(c).Value IsNot Nothing Then
                                cellString = row.Cells(c).Value.ToString()
                                ' Worked example: the value He said "hi" becomes He said ""hi"",
                                ' which is written as "He said ""hi""" once the surrounding quotes
                                ' are added.
                                outputFile.Write(cellString.Replace(TEXT_Separator, TEXT_Separator & TEXT_Separator))
                            Else
                                outputFile.Write(String.Empty)
                            End If
                            If (c < columnCount) Then                       ' In the last column you will not need the two following expressions
                                outputFile.Write(TEXT_Separator)
                                outputFile.Write(COLUMN_Separator)
                            End If
                        Next
                        outputFile.Write(TEXT_Separator)
                        outputFile.Write(outputFile.NewLine)
                    End If
                Next
            End Using

            ' The writer is closed when the Using block ends, so this check sees the finished
            ' file. Any exception from the grid or the writer goes to the Catch blocks, and the
            ' function then returns False.
            If File.Exists(Filename) = True Then
                fileCSV_OK = True
            End If

            Return fileCSV_OK

        Catch ex As IOException
            MessageBox.Show(ex.Message, "Info - IO-Exception", MessageBoxButtons.OK)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Info - Exception", MessageBoxButtons.OK)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Returns True when the file was absent or has been deleted. Any exception, such as one from a
    ''' locked or read-only file, shows the file name and returns False. infoBox only adds a
    ''' confirmation message after a successful delete.
    ''' </summary>
    Private Function kill_old_File(ByVal NewFileName As String, Optional ByVal infoBox As Boolean = False) As Boolean
        Try
            If File.Exists(NewFileName) Then
                File.Delete(NewFileName)
            End If
            If infoBox = True Then
                If is_Language_German_Active() = True Then
                    MessageBox.Show("Vorhandene Datei wurde gelöscht!", "Info", MessageBoxButtons.OK)
                Else
                    MessageBox.Show("Existing File now is deleted!", "Info", MessageBoxButtons.OK)
                End If
            End If
            Return True
        Catch
            If is_Language_German_Active() = True Then
                MessageBox.Show(NewFileName, "Die vorhandene Datei wurde nicht gelöscht!", MessageBoxButtons.OK)
            Else
                MessageBox.Show(NewFileName, "Existing File is no deleted!", MessageBoxButtons.OK)
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Compares the first two characters of the current culture name, so "de-DE", "de-AT" and
    ''' "de-CH" all match. A name shorter than two characters makes Substring throw, and the Catch
    ''' turns that into False.
    ''' </summary>
    Private Function is_Language_German_Active() As Boolean
        Dim str As String
        Try
            str = System.Threading.Thread.CurrentThread.CurrentCulture.Name
            If str.Substring(0, 2) = "de" Then       ' alle deutschen Äquivalente
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

End Class
