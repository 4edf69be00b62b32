' Loads the file at hostsFile into an editable text box and writes it back on save. On load,
' captions are translated unless the language is English and fonts are scaled before reading.
' Saving needs the file to exist already; if it is missing, nothing is written and the form
' closes.
Imports W10MPCL

Namespace HostsEditor
Public Class frmHostsFile

    Private Sub frmHostFile_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MultiLanguage()
        SetDPIScale()
        If IO.File.Exists(hostsFile) Then
            Dim sr As New IO.StreamReader(hostsFile, System.Text.Encoding.Default)
            If sr IsNot Nothing Then
                tbHostFile.Text = sr.ReadToEnd
                sr.Close()
            End If
        End If
    End Sub

    Private Sub MultiLanguage()
        If W10MPCL.MultiLanguage.CurrentLanguage <> W10MPCL.MultiLanguage.LanguageType.English.ToString Then
            W10MPCL.MultiLanguage.ComponentUpdateLangText(Me, 2926)

            W10MPCL.MultiLanguage.ComponentUpdateLangText(btnXClose, 5)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(btnXSave, 47)
        End If
    End Sub

    Private Sub SetDPIScale()
        FormSetting.SetFormAllControlsFontSize(Me)
    End Sub

    Private Sub btnXSave_Click(sender As Object, e As EventArgs) Handles btnXSave.Click
        If IO.File.Exists(hostsFile) Then
            If FilePermission.CanDeleteFileFolder(hostsFile) = False Then
                ' If the file cannot be deleted, its permission is changed first; if that fails,
                ' the save is abandoned and the form stays open.
                If FilePermission.ChangeFileDirPermission(hostsFile, False, True) = False Then
                    Return
                End If

            End If
            Try
                ' False means overwrite rather than append, so the whole file is replaced.
                Using file As New IO.StreamWriter(hostsFile, False, System.Text.Encoding.Default)
                    If file IsNot Nothing Then
                        ' WriteLine ends every line, the last included, so the saved file always
                        ' ends with a line break.
                        For Each s As String In tbHostFile.Lines
                            file.WriteLine(s)

                        Next
                        file.Close()
                    End If
                End Using
            Catch ex As Exception
                ' A failed write is shown, and the form stays open with the edits.
                MessageBox.Show(ex.Message, appTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try

        End If
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without writing, so unsaved edits are lost.
    ''' </summary>
    Private Sub btnXClose_Click(sender As Object, e As EventArgs) Handles btnXClose.Click
        Me.Close()
    End Sub

End Class

End Namespace
