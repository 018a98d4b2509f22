''' <summary>
''' Solves the linear systems that frmMain gathers: inputV(equation, unknown) holds the
''' coefficients and outputV(equation) the constants.
''' </summary>
Public Class Matrices

    ''' <summary>
    ''' Solves inputV · x = outputV for x by Gaussian elimination with partial pivoting. Throws
    ''' when the system has no single solution: inputV is not square, or it is singular.
    ''' </summary>
    Public Function SimultEq(ByVal inputV(,) As Decimal, ByVal outputV() As Decimal) As Decimal()
        Dim n As Integer = UBound(outputV)
        If UBound(inputV, 1) <> n Or UBound(inputV, 2) <> n Then
            Throw New Exception("The system needs as many equations as unknowns")
        End If

        ' Work on copies, so the caller's arrays stay as they were.
        Dim a(,) As Decimal = CType(inputV.Clone(), Decimal(,))
        Dim b() As Decimal = CType(outputV.Clone(), Decimal())
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim tmp As Decimal

        ' Decimal rounding leaves remainders near 28 digits below the coefficients where an exact
        ' result would be 0, so a pivot 20 digits below the largest coefficient counts as 0.
        Dim nearZero As Decimal = 0
        For Each tmp In inputV
            nearZero = Math.Max(nearZero, Math.Abs(tmp) * 0.00000000000000000001D)
        Next

        For k = 0 To n
            ' The row with the largest coefficient in column k becomes the pivot row.
            Dim pivot As Integer = k
            For i = k + 1 To n
                If Math.Abs(a(i, k)) > Math.Abs(a(pivot, k)) Then pivot = i
            Next
            If Math.Abs(a(pivot, k)) <= nearZero Then
                Throw New Exception("The system has no single solution")
            End If
            If pivot <> k Then
                For j = k To n
                    tmp = a(k, j)
                    a(k, j) = a(pivot, j)
                    a(pivot, j) = tmp
                Next
                tmp = b(k)
                b(k) = b(pivot)
                b(pivot) = tmp
            End If
            For i = k + 1 To n
                Dim factor As Decimal = a(i, k) / a(k, k)
                For j = k To n
                    a(i, j) = a(i, j) - factor * a(k, j)
                Next
                b(i) = b(i) - factor * b(k)
            Next
        Next

        ' Back substitution, from the last unknown up.
        Dim x(n) As Decimal
        For i = n To 0 Step -1
            tmp = b(i)
            For j = i + 1 To n
                tmp = tmp - a(i, j) * x(j)
            Next
            ' Dividing by 1 at full scale drops trailing zeros, so 2.0 reads as 2.
            x(i) = tmp / a(i, i) / 1.0000000000000000000000000000D
        Next
        Return x
    End Function

End Class
