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

    <Fact>
    Public Sub SolvesTypedLinesWithDecimals()
        Using f As New frmMain
            f.Show()
            f.inpEquation.Text = "A+B+C=6;" & vbLf & "A-B=0.5;" & vbLf & "2C=3;"
            f.cmdValidate.PerformClick()
            Assert.Equal("C = 1.5" & vbCrLf & "A = 2.5" & vbCrLf & "B = 2", f.inpResult.Text)
        End Using
    End Sub

    <Theory>
    <InlineData("A+B=2;" & vbCrLf & "7A+7B=14;")>
    <InlineData("A+B=2;")>
    Public Sub SystemWithoutSingleSolutionShowsError(equations As String)
        Using f As New frmMain
            f.Show()
            f.inpEquation.Text = equations
            f.cmdValidate.PerformClick()
            Assert.Equal("Error: this system could not be solved", f.inpResult.Text)
        End Using
    End Sub

    <Theory>
    <InlineData("A+B20;", "The equation must have an = sign")>
    <InlineData("A*B=2;", "Illegal character: '*'")>
    <InlineData("A+-B=2;", "You cannot use Decimal + or - signs")>
    <InlineData("A=2;B", "Termination sign ; can only occur at the end of an equation")>
    Public Sub RejectedLinesThrow(line As String, message As String)
        Using f As New frmMain
            Assert.Equal(message, Assert.Throws(Of Exception)(Function() f.testString(line)).Message)
        End Using
    End Sub

End Class
