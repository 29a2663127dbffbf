Imports LIB_0003.BELVITRAExceptionHandler

''' <summary>
''' Main form: shows the program's ApplicationOptions in a property grid, reads them from the
''' options file at start and writes them back to it when the form closes.
''' </summary>
Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' The options file, in the user's application-data folder.
    ''' </summary>
    Friend OptionsFile As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
                                                   "AppOptionsAndSettings", "ApplicationOptions.bin")
    Friend WithEvents Options As ApplicationOptions
    Friend ReadOnly Grid As New PropertyGrid With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = My.Application.Info.Title
        ClientSize = New Drawing.Size(480, 400)
        Controls.Add(Grid)
    End Sub

    ''' <summary>
    ''' Reads the options file when there is one; a file that cannot be read is reported and the
    ''' defaults are kept.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Options = New ApplicationOptions()
        If IO.File.Exists(OptionsFile) Then
            Try
                Using stream As IO.Stream = IO.File.OpenRead(OptionsFile)
                    Options = DirectCast(New BinaryFormatter().Deserialize(stream), ApplicationOptions)
                End Using
            Catch ex As Exception
                MessageBox.Show($"{OptionsFile}: {ex.GetBaseException().Message}", Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        Grid.SelectedObject = Options
    End Sub

    ''' <summary>
    ''' A refused value: the options keep the old one.
    ''' </summary>
    Private Sub Options_ManagedError(ByVal sender As Object, ByVal e As BelvitraIOEventArgs) Handles Options.ManagedError
        MessageBox.Show(e.Exception.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(OptionsFile))
        Using stream As IO.Stream = IO.File.Create(OptionsFile)
            Call New BinaryFormatter().Serialize(stream, Options)
        End Using
    End Sub
End Class
