Imports System.Windows.Forms

Public Class FormTests

    ''' <summary>
    ''' The main form should open with its title and a two-line sample system whose lines are joined
    ''' by CrLf.
    ''' </summary>
    <Fact>
    Public Sub StartsOnTheMainForm()
        Using f As New frmMain
            f.Show()
            Assert.Equal("Solve-IT Equation Solver", f.Text)
            Assert.Equal("A+B=20;" & vbCrLf & "A=10;", f.inpEquation.Text)
        End Using
    End Sub

    <Theory>
    <InlineData("0.5")>
    <InlineData(".5")>
    Public Sub SolvesTypedLinesWithDecimals(half As String)
        Using f As New frmMain
            f.Show()
            ' Lines are joined with a bare LF, but the result is expected with CrLf. With 2C=3, C
            ' is 1.5; then A+B=4.5 and A-B=0.5 give A=2.5 and B=2, printed without trailing zeros.
            f.inpEquation.Text = "A+B+C=6;" & vbLf & "A-B=" & half & ";" & vbLf & "2C=3;"
            f.cmdValidate.PerformClick()
            Assert.Equal("C = 1.5" & vbCrLf & "A = 2.5" & vbCrLf & "B = 2", f.inpResult.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The first case is singular because its second equation is 7 times the first. The second case
    ''' has two unknowns but one equation. Either way the form must show the error text rather than
    ''' throw.
    ''' </summary>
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
            ' testString throws its message directly, so the form need not be shown.
            Assert.Equal(message, Assert.Throws(Of Exception)(Function() f.testString(line)).Message)
        End Using
    End Sub

    ''' <summary>
    ''' Clicks button and answers the file dialog it opens. Under Mono the dialog is a managed Form:
    ''' a tick fills its File name box (the editable one) with path and clicks confirm, or OK on the
    ''' overwrite prompt. The click is posted, so the next tick runs inside a prompt that it opens.
    ''' </summary>
    Private Shared Sub AnswerFileDialog(button As Button, path As String, confirm As String)
        ' A Windows Forms timer ticks on the UI thread, so it keeps firing while the modal dialog
        ' runs its message loop. Disposing it after the click stops the ticks.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   Dim top As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                   For Each c As ComboBox In top.Controls.OfType(Of ComboBox)
                                       ' Only the editable combo box takes the path, which leaves
                                       ' any drop-down-list box unchanged.
                                       If c.DropDownStyle = ComboBoxStyle.DropDown Then c.Text = path
                                   Next
                                   Dim b As Button = top.Controls.OfType(Of Button).FirstOrDefault(Function(x) x.Text = confirm OrElse x.Text = "OK")
                                   If b IsNot Nothing Then top.BeginInvoke(New MethodInvoker(AddressOf b.PerformClick))
                               End Sub
            t.Start()
            ' The assertions after each call read the file at once, so they rely on the dialog
            ' having closed by the time this returns.
            button.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesAndReplacesTheFile()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "SolveIT-save.EQU")
        ' Deleting the file first makes the first save a plain create. The second save then hits
        ' the overwrite prompt, which the helper answers with OK.
        IO.File.Delete(path)
        Using f As New frmMain
            f.Show()
            AnswerFileDialog(f.cmdSave, path, "Save")
            Assert.Equal(f.inpEquation.Text, IO.File.ReadAllText(path))
            f.inpEquation.Text = "A=1;"
            AnswerFileDialog(f.cmdSave, path, "Save")
            Assert.Equal("A=1;", IO.File.ReadAllText(path))
        End Using
    End Sub

    <Fact>
    Public Sub OpenJoinsTheFileLinesWithCrLf()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "SolveIT-open.EQU")
        ' The file ends in a trailing LF, yet the loaded text is expected to end without a line
        ' break.
        IO.File.WriteAllText(path, "A+B=2;" & vbLf & "A=1;" & vbLf)
        Using f As New frmMain
            f.Show()
            AnswerFileDialog(f.cmdOpen, path, "Open")
            Assert.Equal("A+B=2;" & vbCrLf & "A=1;", f.inpEquation.Text)
        End Using
    End Sub

End Class
