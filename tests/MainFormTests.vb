''' <summary>
''' Checks the form's round trip through a real options file. A temporary file holding
''' InternetTimeOut 60 is pointed to before Show, because Show raises Load, which reads the file. A
''' change is then made through the grid's property descriptor, and closing the form writes the file
''' again. Reading the file back must find both values, and the file is deleted in every case.
''' </summary>
Public Class MainFormTests

    <Fact>
    Public Sub FormShowsTheOptionsFileAndSavesAChangeWhenItCloses()
        Dim optionsFile As String = IO.Path.GetTempFileName()
        Try
            Using stream As IO.Stream = IO.File.Create(optionsFile)
                Call New BinaryFormatter().Serialize(stream, New ApplicationOptions() With {.InternetTimeOut = 60})
            End Using
            Using form As New MainForm() With {.OptionsFile = optionsFile}
                form.Show()
                Dim shown As ApplicationOptions = DirectCast(form.Grid.SelectedObject, ApplicationOptions)
                Assert.Equal(60, shown.InternetTimeOut)
                TypeDescriptor.GetProperties(shown)(NameOf(shown.DisplayTimeNotification)).SetValue(shown, 12)
                form.Close()
            End Using
            Using stream As IO.Stream = IO.File.OpenRead(optionsFile)
                Dim saved As ApplicationOptions = DirectCast(New BinaryFormatter().Deserialize(stream), ApplicationOptions)
                Assert.Equal(60, saved.InternetTimeOut)
                Assert.Equal(12, saved.DisplayTimeNotification)
            End Using
        Finally
            IO.File.Delete(optionsFile)
        End Try
    End Sub
End Class
