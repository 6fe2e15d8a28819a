''' <summary>
''' Checks that the program's own startup creates mainform and gives it its window title.
''' </summary>
Public Class StartupTests
    <Fact>
    Public Sub StartupMakesMainformWithItsTitle()
        Using driver As New Driver()
            Assert.Equal("mainform", driver.Form.Name)
            Assert.Equal("WELNODEX Authentication Register Program Ver 1.0.0", driver.Form.Text)
        End Using
    End Sub
End Class
