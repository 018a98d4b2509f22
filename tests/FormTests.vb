Imports System.Windows.Forms

Public Class FormTests

    <Fact>
    Public Sub StartsOnTheMainForm()
        Using f As New frmMain
            f.Show()
            Assert.Equal("Solve-IT Equation Solver", f.Text)
            Assert.Equal("A+B=20;" & vbCrLf & "A=10;", f.inpEquation.Text)
        End Using
    End Sub

End Class
