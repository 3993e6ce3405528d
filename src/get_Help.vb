' Opens a help file stored next to the running assembly, using whatever application the shell
' associates with the file's type. The constructor builds the full path, Main_Help checks that the
' file exists, and Start_with_linked_Application hands it to the shell. Missing files and start
' errors are shown in message boxes, localized to German when the culture name starts with "de".
Imports System
Imports System.IO
Imports System.Reflection

Public Class get_Help
    Public Sub New(ByVal HelpFileName As String)
        ' An empty name shows the not-found message without touching the disk. Otherwise the name
        ' is appended to the assembly folder with a backslash, so "App.chm" in folder X becomes
        ' X\App.chm.
        If (HelpFileName.Length > 0) Then
            Main_Help(GetAppPath() & "\" & HelpFileName)
        Else
            MessageBox.Show("HelpFile not found!", "Error: <get_Help>", MessageBoxButtons.OK)
        End If
    End Sub

    Private Sub Main_Help(ByVal FullHelpFileName As String)
        Try
            If My.Computer.FileSystem.FileExists(FullHelpFileName) = True Then
                Start_with_linked_Application(FullHelpFileName)
            Else
                If is_Language_German_Active() = True Then
                    MessageBox.Show(FullHelpFileName, "Hilfe-Datei nicht gefunden!", MessageBoxButtons.OK)
                Else
                    MessageBox.Show(FullHelpFileName, "Help-File not found!", MessageBoxButtons.OK)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Location is the path of the loaded assembly file. If it cannot be read, an empty string is
    ''' returned and the help path becomes the bare name behind a leading backslash.
    ''' </summary>
    Private Function GetAppPath() As String
        Try
            Return Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Private Sub Start_with_linked_Application(ByVal FileName As String)
        Try
            If File.Exists(FileName) Then
                Dim psi As New System.Diagnostics.ProcessStartInfo()
                psi.FileName = FileName
                ' UseShellExecute lets a document, not only an executable, be started through its
                ' file association.
                psi.UseShellExecute = True
                ' Using only releases the Process object after Start returns; the started viewer
                ' keeps running. Start can return Nothing when no new process is created, and
                ' Using accepts that.
                Using process1 As System.Diagnostics.Process = System.Diagnostics.Process.Start(psi)
                End Using
            Else
                If is_Language_German_Active() = True Then
                    MessageBox.Show(FileName, "Fehler: Datei kann nicht geöffnet werden!", MessageBoxButtons.OK)
                Else
                    MessageBox.Show(FileName, "Error: File can not exclusive opend!", MessageBoxButtons.OK)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error: Start_with_Application", MessageBoxButtons.OK)
        End Try
    End Sub

    Public Function is_Language_German_Active() As Boolean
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
