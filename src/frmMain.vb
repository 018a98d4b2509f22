' Solves a typed system of linear equations. cmdValidate_Click splits the input into lines, and
' processLine parses each line with testString into a Variables object and records its names
' through addVarName. The coefficients are then laid out as a matrix, with the constants as a
' vector, for Matrices.SimultEq. The form-level arrays varNames and results, with their counters,
' are shared by these methods and must be reset before processLine runs, which every solve does
' first. cmdOpen_Click and cmdSave_Click load and store the input text as .EQU files.
Option Explicit On

Imports System.Globalization

' ********************************************************************************************************
' ********************************************************************************************************
' *                                       Equation Solver                                          		**
' *																										**
' *	This application solves systems of linear equations with several unknowns, using the CLASS Matrices	**
' *	This class is used to solve said equations.                                                         **
' *																										**
' *	For more information, please see the documentation that came with this package.						**
' ********************************************************************************************************
' ********************************************************************************************************
''' <summary>
''' Main form. Each line of the input box is parsed into a Variables object, the coefficients are
''' gathered into a matrix, and Matrices.SimultEq solves it.
''' </summary>
Public Class frmMain

    Private Const DEBUGGING = False

    ''' <summary>
    ''' Distinct names in first-seen order. It starts as a one-slot array so UBound works before any
    ''' name is added, and the first name overwrites that slot.
    ''' </summary>
    Dim varNames() As String
    ''' <summary>
    ''' One parsed Variables per input line, in line order; row i of the matrix and entry i of the
    ''' constant vector both come from results(i).
    ''' </summary>
    Dim results() As Variables
    ''' <summary>
    ''' Both counters hold the next index to fill in their array.
    ''' </summary>
    Dim varCounter As Integer
    Dim resultCounter As Integer

    Public Sub manipulateVarNames()
        Variables.manipulateVarNames(varNames)
    End Sub

    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click

        ' Resetting here keeps a second click from mixing names or rows of the previous system
        ' into this one.
        ReDim varNames(0)
        ReDim results(0)
        varCounter = 0
        resultCounter = 0

        Dim equation As String = inpEquation.Text
        Debug.Print("Equation to be solved: " & equation)
        Dim lines() As String
        ' CRLF, CR and LF each end a line. A blank line has no = sign, so it throws and stops the
        ' solve.
        lines = equation.Split(New String() {vbCrLf, vbCr, vbLf}, StringSplitOptions.None)
        Debug.Print("System:" & lines.Length & " lines.")

        ' A parse error on any line stops the whole solve with a message, and nothing reaches the
        ' solver.
        Try
            Dim lineIndex As Integer
            For lineIndex = 0 To lines.Length - 1
                processLine(lines(lineIndex))
            Next
        Catch ex As Exception
            MsgBox("Error: " & ex.Message, MsgBoxStyle.Exclamation, "Error while solving system")
            Exit Sub
        End Try

        ' The name list must be final at this point, because the matrix below is sized from
        ' UBound(varNames).
        manipulateVarNames()

        Dim itmp As Integer
        For itmp = 0 To UBound(varNames)
            Debug.Print("Var name " & itmp & " = '" & varNames(itmp) & "'")
        Next

        ' One row per line and one column per entry of varNames except the last. Decimal elements
        ' start at 0, so a variable that a line lacks gets coefficient 0.
        Dim inputV(UBound(results), UBound(varNames) - 1) As Decimal
        Dim outputV(UBound(results)) As Decimal
        Dim i As Integer
        Dim j As Integer

        For i = 0 To UBound(results)
            For j = 0 To UBound(varNames) - 1
                ' An "_INTVALUE" entry that falls within these columns is left at 0; its value is
                ' read into outputV below instead.
                If varNames(j) <> "_INTVALUE" Then
                    inputV(i, j) = results(i).getValue(varNames(j))
                End If
                Debug.Print("inputV[" & i + 1 & "][" & j + 1 & "] = " & inputV(i, j))
            Next
        Next

        Dim i_Line As Integer
        Dim val As Decimal
        Dim var As Variables
        For i_Line = 0 To UBound(results)
            var = results(i_Line)
            ' Each line's "_INTVALUE" becomes that row's entry in the constant vector.
            val = var.getValue("_INTVALUE")
            outputV(i_Line) = val
            Debug.Print("outputV[" & i_Line + 1 & "] = " & outputV(i_Line))
        Next

        Dim m As New Matrices
        Dim result() As Decimal

        Try
            ' result(i) is printed beside varNames(i), so the solution follows the column order of
            ' inputV. Any failure inside SimultEq replaces the output with a fixed message.
            result = m.SimultEq(inputV, outputV)
            inpResult.Text = ""
            For i = 0 To UBound(result)
                inpResult.Text = inpResult.Text & IIf(inpResult.Text <> "", vbNewLine, "") & varNames(i) & " = " & result(i)
            Next
        Catch ex As Exception
            inpResult.Text = "Error: this system could not be solved"
        End Try
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Gives both arrays one slot before the first click, so the UBound loops have something to
        ' scan.
        ReDim varNames(0)
        ReDim results(0)
        varCounter = 0
    End Sub

    ''' <summary>
    ''' Parses one equation into a Variables object. Terms before = are passed with
    ''' processingLeftSide True, and terms after it with False.
    ''' </summary>
    Public Function testString(ByVal s As String) As Variables
        ' Taken from the current culture, so the value strings use the separator that culture
        ' expects.
        Dim DS As String = NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        ' The added ";" ensures the last term is passed to addVariable by the ";" case below.
        If InStr(s, ";") = 0 Then s = s & ";"

        Dim c As String

        ' Upper-casing lets letters match "A" To "Z", so "x" and "X" are the same variable.
        s = s.ToUpper.Trim

        Dim inVar As Boolean = False
        Dim haveSign As Boolean = False

        Dim varName As String = ""
        Dim varValue As String = ""
        Dim processingLeftSide As Boolean = True

        Dim definedValue As Variables = New Variables
        definedValue.init()

        ' Automatically insert a 0 before the equation, if it starts with
        ' a + or -
        If Mid(s, 1, 1) = "+" Or Mid(s, 1, 1) = "-" Then
            ' "-X=1" becomes "0-X=1", so the leading sign closes a harmless "0" term and is then
            ' handled like any other sign.
            s = "0" & s
        End If

        ' Do not accept a sign directly after another sign
        If InStr(s, "++") > 0 Or _
            InStr(s, "+-") > 0 Or _
            InStr(s, "-+") > 0 Or _
            InStr(s, "--") > 0 _
        Then
            Throw New Exception("You cannot use Decimal + or - signs")
        End If

        ' Check for the equal sign
        If InStr(s, "=") = 0 Then
            Throw New Exception("The equation must have an = sign")
        End If

        Dim i As Integer
        ' Worked trace for "2X-3Y=4": "2" builds value "2" and "X" the name. "-" adds
        ' ("X","2",True) and starts value "-". "3Y" builds "-3" and "Y". "=" adds ("Y","-3",True).
        ' "4" and the final ";" add ("","4",False).
        For i = 0 To s.Length - 1

            c = s.Chars(i)

            Select Case c
                Case "A" To "Z"

                    inVar = True
                    haveSign = False

                    varName = varName & c

                ' Once a letter has started a name, digits extend it, so "X2" is a name, but "2X"
                ' is coefficient 2 for X.
                Case "0" To "9"

                    haveSign = False

                    If inVar Then
                        varName = varName & c
                    Else
                        varValue = varValue & c
                    End If

                ' Both . and , become the decimal separator of the current culture, also before the
                ' first digit, so ".5" is 0.5.
                Case ".", ","

                    If inVar Then
                        Throw New Exception("A comma is not allowed inside a variable name")
                    End If

                    If haveSign Then
                        Throw New Exception("The equal sign cannot be preceded by a plus or a minus sign")
                    End If

                    varValue = varValue & DS

                Case "+", "-"

                    ' A sign closes the term built so far and starts the next value with the sign
                    ' itself, so "-3Y" yields value "-3". At i = 0 nothing is added, and the
                    ' prefix "0" above keeps a sign from appearing there.
                    If i > 0 Then
                        definedValue.addVariable(varName, varValue, processingLeftSide)
                        varName = ""
                        varValue = c
                        haveSign = True
                    End If
                    inVar = False

                Case ";"
                    ' ";" is accepted only as the last character. An empty value there, as in
                    ' "Y=X;", becomes "1". After a bare sign the value stays "+" or "-".
                    If i = s.Length - 1 Then
                        If varValue = "" Then
                            varValue = "1"
                        End If
                        definedValue.addVariable(varName, varValue, processingLeftSide)
                        varName = ""
                        varValue = ""
                    Else
                        Throw New Exception("Termination sign ; can only occur at the end of an equation")
                    End If

                Case "="

                    If haveSign Then
                        Throw New Exception("The equal sign cannot be preceded by a plus or a minus sign")
                    End If

                    If i = 0 Then
                        Throw New Exception("The equal sign cannot be the first character of an equation")
                    End If

                    ' "=" closes the left-hand term with True, and from here on every term is
                    ' added with processingLeftSide False.
                    definedValue.addVariable(varName, varValue, processingLeftSide)

                    varName = ""
                    varValue = ""

                    ' Everything after this will be added to the other side of the equation
                    processingLeftSide = False

                    inVar = False

                Case Else
                    Throw New Exception("Illegal character: '" & c & "'")
            End Select

        Next
        Return definedValue
    End Function

    Public Sub processLine(ByVal line As String)

        Dim definedValue As Variables = testString(line)
        ' Grows results by one slot per parsed line, keeping earlier entries.
        ReDim Preserve results(resultCounter)
        results(resultCounter) = definedValue
        resultCounter = resultCounter + 1

        Dim name As String

        ' Each name of this line is registered, so column order follows the first appearance
        ' across all lines.
        For Each name In definedValue.getNames
            addVarName(name)
        Next

    End Sub

    Public Sub addVarName(ByVal varName As String)

        Dim i As Integer
        Dim found As Integer = -1
        ' Linear scan; a name already present is not added again.
        For i = 0 To UBound(varNames)
            If varNames(i) = varName Then found = i
        Next

        If found = -1 Then
            ' Because varCounter starts at 0, the first new name fills placeholder slot 0 instead
            ' of adding a slot.
            ReDim Preserve varNames(varCounter)
            varNames(varCounter) = varName
            varCounter = varCounter + 1
        End If
    End Sub

    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
        Try
            With DlgOpen
                .Title = "Open Equation"
                .Filter = "(Equation Files)|*.EQU"

                If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    ' Replaces the whole input box text with the file's contents.
                    Me.inpEquation.Text = openFile(.FileName)
                End If
            End With
        Catch ex As Exception
            MsgBox("An error occured while reading the file: " & ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub


    Private Function openFile(ByVal FileName As String) As String
        Dim result As String = ""

        Dim SReader As New IO.StreamReader(FileName)
        While Not SReader.EndOfStream
            ' Lines are rejoined with vbNewLine, whatever line ends the file has. A final newline
            ' in the file adds no blank line.
            result = result & IIf(result <> "", vbNewLine, "") & SReader.ReadLine
        End While
        SReader.Close()
        SReader = Nothing

        Return result
    End Function

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            With DlgSave
                .Title = "Save Equation"
                .Filter = "(Equation Files)|*.EQU"

                If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    ' False overwrites an existing file. The text is written unchanged, so opening
                    ' it again gives back the same lines.
                    Dim SWriter As New IO.StreamWriter(.FileName, False)
                    SWriter.Write(Me.inpEquation.Text)
                    SWriter.Close()
                    SWriter = Nothing
                End If
            End With
        Catch ex As Exception
            MsgBox("An error occured while saving the file: " & ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
End Class
