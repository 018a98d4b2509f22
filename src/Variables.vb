' Collects the terms of a linear equation as coefficients keyed by variable name, with constant
' terms summed under "_INTVALUE". Call init first, since the other members call UBound on the
' parallel names and values arrays it creates. addVariable normalizes a term, moves it across the
' equals sign when needed, then adds it to an existing entry or appends a new one.
Imports System
Public Class Variables
    Private names() As String
    Private values() As Double
    Private arraySize As Integer

    Public Function getNames() As String()
        Return names
    End Function

    Public Function getValue(ByVal varName As String) As Double
        For i As Integer = 0 To UBound(names)
            If names(i) = varName Then
                Return values(i)
            End If
        Next
        ' Names that are not found read as 0 instead of raising an error.
        Return 0
    End Function

    Public Sub addVariable(ByVal name As String, ByVal value As String, ByVal processingLeftSide As Boolean)



        Dim loc As Integer = -1
        If name = "" And value = "" Then
            Return
        End If
        ' A missing or bare-sign value means a coefficient of 1, so "x" gives 1 and "-x" gives -1.
        If value = "" Then
            value = "1"
        End If
        If value = "+" Then
            value = "1"
        End If
        If value = "-" Then
            value = "-1"
        End If
        If name = "" Then
            name = "_INTVALUE"
        End If
        If Mid(value, 1, 1) = "+" Then
            value = Mid(value, 2)
        End If
        Dim temp As Double
        If Double.TryParse(value, temp) = False Then
            Throw New Exception("unable to convert value : invalid value")
        End If
        For i As Integer = 0 To UBound(names)
            If names(i) = name Then
                loc = i
            End If
        Next
        ' Variables end up on the left and constants on the right, so a moved term flips sign:
        ' left "+2" stores -2, and right "4y" stores -4.
        If processingLeftSide Then
            If name = "_INTVALUE" Then
                temp = temp * -1
            End If
        Else
            If name <> "_INTVALUE" Then
                temp = temp * -1
            End If
        End If
        If loc > -1 Then
            values(loc) = values(loc) + temp
        Else
            ' arraySize counts the entries, so both arrays grow together and the new entry takes
            ' index arraySize.
            ReDim Preserve names(arraySize)
            ReDim Preserve values(arraySize)

            names(arraySize) = name
            values(arraySize) = temp
            arraySize = arraySize + 1

        End If
    End Sub


    Public Sub init()

        ReDim names(0)
        ReDim values(0)
        arraySize = 1
        names(0) = "_INTVALUE"
        values(0) = 0

    End Sub


    Public Overrides Function ToString() As String
        Dim ret As String = ""
        For x As Integer = 0 To UBound(values)
            ret = ret & names(x) & ": " & values(x) & vbCrLf
        Next
        Return ret
    End Function

    Public Shared Sub manipulateVarNames(ByRef varNames() As String)
        Dim intLoc As Integer = -1
        For i As Integer = 0 To UBound(varNames)
            If varNames(i) = "_INTVALUE" Then
                intLoc = i
            End If
        Next
        ' The swap puts the old last name into the constant's former slot.
        If intLoc > -1 AndAlso intLoc <> UBound(varNames) Then
            Dim temp As String = varNames(UBound(varNames))
            varNames(UBound(varNames)) = "_INTVALUE"
            varNames(intLoc) = temp
        End If
    End Sub

End Class
