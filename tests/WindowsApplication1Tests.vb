''' <summary>
''' Checks that WindowsApplication1's start, run through its hidden form-creation members, yields a
''' main form.
''' </summary>
Public Class WindowsApplication1Tests

    <Fact>
    Public Sub StartMakesAMainForm()
        Using form = CreateMainForm("WindowsApplication1")
            Assert.NotNull(form)
        End Using
    End Sub

End Class
