Imports MathNet.Numerics.LinearAlgebra

''' <summary>
''' Eigen-solver of the modal analysis (Button45): eigenvalues and eigenvectors of a general real
''' matrix, handed to MathNet.Numerics.
''' </summary>
Module otherEGV

    ''' <summary>
    ''' A is the matrix (index 0 unused). wr and wi get the real and imaginary parts of the
    ''' eigenvalues; with matz non-zero z gets the eigenvectors, one per column. The results also
    ''' fill MdlCLC.Autovalori (column 2 the eigenvalue, omega squared, column 1 its imaginary part)
    ''' and MdlCLC.Autovettori (column j the vector of eigenvalue j). ierr is 0, or the index of
    ''' the first eigenvalue that could not be found.
    ''' </summary>
    Public Sub rg(ByVal A(,) As Double, ByVal wr() As Double, ByVal wi() As Double, ByVal matz As Integer, ByVal z(,) As Double, ByRef ierr As Integer)
        Dim n As Integer = UBound(A, 1)
        Dim M As Matrix(Of Double) = Matrix(Of Double).Build.Dense(n, n, Function(i, j) A(i + 1, j + 1))
        Dim Evd As Factorization.Evd(Of Double)
        Try
            Evd = M.Evd()
        Catch
            ierr = 1
            Exit Sub
        End Try

        ReDim MdlCLC.Autovalori(n, 2)
        If matz <> 0 Then ReDim MdlCLC.Autovettori(n, n)
        For j As Integer = 1 To n
            wr(j) = Evd.EigenValues(j - 1).Real
            wi(j) = Evd.EigenValues(j - 1).Imaginary
            MdlCLC.Autovalori(j, 1) = wi(j)
            MdlCLC.Autovalori(j, 2) = wr(j)
            If matz <> 0 Then
                For i As Integer = 1 To n
                    z(i, j) = Evd.EigenVectors(i - 1, j - 1)
                    MdlCLC.Autovettori(i, j) = z(i, j)
                Next
            End If
        Next
        ierr = 0
    End Sub

End Module
