Imports MathNet.Numerics.LinearAlgebra

''' <summary>
''' Eigen-solver of the modal analysis (Button45): eigenvalues and eigenvectors of a general real
''' matrix, handed to MathNet.Numerics.
''' </summary>
Module otherEGV

    ''' <summary>
    ''' A is the matrix (index 0 unused). wr and wi get the real and imaginary parts of the
    ''' eigenvalues; with matz non-zero z gets the eigenvectors, one per column. The results also
    ''' fill CalcoloModale.Autovalori (column 2 the eigenvalue, omega squared, column 1 its imaginary part)
    ''' and CalcoloModale.Autovettori (column j the vector of eigenvalue j). ierr is 0, or the index of
    ''' the first eigenvalue that could not be found.
    ''' As the balancing of EISPACK's rg does, a row and column zero off the diagonal (a locked DOF:
    ''' stiffness 1, mass 1e-18) is isolated: its eigenvalue is A(i,i), its vector the unit vector
    ''' i, after the others. Only the other rows go to MathNet: the reduction would otherwise mix
    ''' the 1e18 of a locked DOF numbered among free ones into the structural eigenvalues, with
    ''' errors of about 1e18 * 1e-16 = 100 on omega squared.
    ''' </summary>
    Public Sub rg(ByVal A(,) As Double, ByVal wr() As Double, ByVal wi() As Double, ByVal matz As Integer, ByVal z(,) As Double, ByRef ierr As Integer)
        Dim n As Integer = UBound(A, 1)
        Dim Accoppiati As New List(Of Integer)
        Dim Isolati As New List(Of Integer)
        For i As Integer = 1 To n
            Isolati.Add(i)
            For k As Integer = 1 To n
                If k <> i And (A(i, k) <> 0 Or A(k, i) <> 0) Then
                    Isolati.Remove(i)
                    Accoppiati.Add(i)
                    Exit For
                End If
            Next
        Next
        Dim m As Integer = Accoppiati.Count
        Dim M_A As Matrix(Of Double) = Matrix(Of Double).Build.Dense(m, m, Function(i, j) A(Accoppiati(i), Accoppiati(j)))
        Dim Evd As Factorization.Evd(Of Double)
        Try
            Evd = M_A.Evd()
        Catch
            ierr = 1
            Exit Sub
        End Try

        ReDim CalcoloModale.Autovalori(n, 2)
        If matz <> 0 Then ReDim CalcoloModale.Autovettori(n, n)
        For j As Integer = 1 To n
            If j <= m Then
                wr(j) = Evd.EigenValues(j - 1).Real
                wi(j) = Evd.EigenValues(j - 1).Imaginary
            Else
                wr(j) = A(Isolati(j - m - 1), Isolati(j - m - 1))
                wi(j) = 0
            End If
            CalcoloModale.Autovalori(j, 1) = wi(j)
            CalcoloModale.Autovalori(j, 2) = wr(j)
            If matz <> 0 Then
                For i As Integer = 1 To n
                    z(i, j) = 0
                Next
                If j <= m Then
                    For i As Integer = 1 To m
                        z(Accoppiati(i - 1), j) = Evd.EigenVectors(i - 1, j - 1)
                    Next
                Else
                    z(Isolati(j - m - 1), j) = 1
                End If
                For i As Integer = 1 To n
                    CalcoloModale.Autovettori(i, j) = z(i, j)
                Next
            End If
        Next
        ierr = 0
    End Sub

End Module
