' Writes header strings into row 0 of eight shared two-dimensional arrays, one label per column,
' so that each column position has a fixed name. The arrays are module-level state. This routine
' only assigns to them, so each array must already be sized with a second dimension that reaches
' the highest column written here, or the assignment throws. Every array gets "PrimaColonna" in
' column 0, and many positions carry numbered "Vuoto" labels.
Imports System.Math
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Acad = Autodesk.AutoCAD.Interop.Common
Imports acApp = Autodesk.AutoCAD.ApplicationServices.Application
Imports acDb = Autodesk.AutoCAD.DatabaseServices.Database
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Interop.Common
Imports Autodesk.AutoCAD.GraphicsInterface

Partial Module START

    ''' <summary>
    ''' Only row 0 is touched, so calling this again rewrites the same labels and leaves every other
    ''' row as it was.
    ''' </summary>
    Public Sub InizializzaPrimaRigaMatrici()

        ' Columns 4 to 7 list the i end and then the k end (Indice_i, Vincolo_i, Indice_k,
        ' Vincolo_k). Columns 8 to 13 hold coordinates in the same order: Xi, Yi and Zi at 8 to
        ' 10, then Xk, Yk and Zk at 11 to 13.
        MatriceTRePIL(0, 0) = "PrimaColonna"
        MatriceTRePIL(0, 1) = "Indice"
        MatriceTRePIL(0, 2) = "Gruppo"
        MatriceTRePIL(0, 3) = "Layer"
        MatriceTRePIL(0, 4) = "Indice_i"
        MatriceTRePIL(0, 5) = "Vincolo_i"
        MatriceTRePIL(0, 6) = "Indice_k"
        MatriceTRePIL(0, 7) = "Vincolo_k"
        MatriceTRePIL(0, 8) = "Xi"
        MatriceTRePIL(0, 9) = "Yi"
        MatriceTRePIL(0, 10) = "Zi"
        MatriceTRePIL(0, 11) = "Xk"
        MatriceTRePIL(0, 12) = "Yk"
        MatriceTRePIL(0, 13) = "Zk"
        MatriceTRePIL(0, 14) = "Luce"
        MatriceTRePIL(0, 15) = "Sezione"
        MatriceTRePIL(0, 16) = "Materiale"
        ' CaricoN sits at column 16+N and IntCarN at 30+N, so the two groups line up at a fixed
        ' offset of 14; for example, Carico3 at 19 pairs with IntCar3 at 33.
        MatriceTRePIL(0, 17) = "Carico1"
        MatriceTRePIL(0, 18) = "Carico2"
        MatriceTRePIL(0, 19) = "Carico3"
        MatriceTRePIL(0, 20) = "Carico4"
        MatriceTRePIL(0, 21) = "Carico5"
        MatriceTRePIL(0, 22) = "Carico6"
        MatriceTRePIL(0, 23) = "Vuoto"
        MatriceTRePIL(0, 24) = "Vuoto1"
        MatriceTRePIL(0, 25) = "Vuoto2"
        MatriceTRePIL(0, 26) = "Vuoto3"
        ' Column 27 is the first where this header differs from MatriceElementiGlob, which has
        ' "Vuoto4" here. Columns 31 to 36 and 38 to 49 also differ, while both arrays span columns
        ' 0 to 50.
        MatriceTRePIL(0, 27) = "Colore"
        MatriceTRePIL(0, 28) = "Rot.Trasv"
        MatriceTRePIL(0, 29) = "Kwinkler"
        MatriceTRePIL(0, 30) = "Num.Sudd."
        MatriceTRePIL(0, 31) = "IntCar1"
        MatriceTRePIL(0, 32) = "IntCar2"
        MatriceTRePIL(0, 33) = "IntCar3"
        MatriceTRePIL(0, 34) = "IntCar4"
        MatriceTRePIL(0, 35) = "IntCar5"
        MatriceTRePIL(0, 36) = "IntCar6"
        MatriceTRePIL(0, 37) = "Vuoto11"

        ' The Rig block is not symmetric. The i end lists RigAxial and then RigRotaz (38 to 43),
        ' but the k end lists RigRotaz and then RigAxial (44 to 49). So RigAxialXi at 38 pairs
        ' with RigAxialXk at 47 (offset 9), while RigRotazXi at 41 pairs with RigRotazXk at 44
        ' (offset 3), and no single offset maps one end onto the other.
        MatriceTRePIL(0, 38) = "RigAxialXi"
        MatriceTRePIL(0, 39) = "RigAxialYi"
        MatriceTRePIL(0, 40) = "RigAxialZi"
        MatriceTRePIL(0, 41) = "RigRotazXi"
        MatriceTRePIL(0, 42) = "RigRotazYi"


        MatriceTRePIL(0, 43) = "RigRotazZi"
        MatriceTRePIL(0, 44) = "RigRotazXk"
        MatriceTRePIL(0, 45) = "RigRotazYk"
        MatriceTRePIL(0, 46) = "RigRotazZk"
        MatriceTRePIL(0, 47) = "RigAxialXk"
        MatriceTRePIL(0, 48) = "RigAxialYk"
        MatriceTRePIL(0, 49) = "RigAxialZk"
        MatriceTRePIL(0, 50) = "Vuoto24"

        ' This array has the same width as MatriceTRePIL and the same labels in columns 0 to 26,
        ' 28 to 30, 37 and 50. Every other column is "Vuoto" followed by a number.
        MatriceElementiGlob(0, 0) = "PrimaColonna"
        MatriceElementiGlob(0, 1) = "Indice"
        MatriceElementiGlob(0, 2) = "Gruppo"
        MatriceElementiGlob(0, 3) = "Layer"
        MatriceElementiGlob(0, 4) = "Indice_i"
        MatriceElementiGlob(0, 5) = "Vincolo_i"
        MatriceElementiGlob(0, 6) = "Indice_k"
        MatriceElementiGlob(0, 7) = "Vincolo_k"
        MatriceElementiGlob(0, 8) = "Xi"
        MatriceElementiGlob(0, 9) = "Yi"
        MatriceElementiGlob(0, 10) = "Zi"
        MatriceElementiGlob(0, 11) = "Xk"
        MatriceElementiGlob(0, 12) = "Yk"


        MatriceElementiGlob(0, 13) = "Zk"
        MatriceElementiGlob(0, 14) = "Luce"
        MatriceElementiGlob(0, 15) = "Sezione"
        MatriceElementiGlob(0, 16) = "Materiale"
        MatriceElementiGlob(0, 17) = "Carico1"
        MatriceElementiGlob(0, 18) = "Carico2"
        MatriceElementiGlob(0, 19) = "Carico3"
        MatriceElementiGlob(0, 20) = "Carico4"
        MatriceElementiGlob(0, 21) = "Carico5"
        MatriceElementiGlob(0, 22) = "Carico6"
        MatriceElementiGlob(0, 23) = "Vuoto"
        MatriceElementiGlob(0, 24) = "Vuoto1"
        MatriceElementiGlob(0, 25) = "Vuoto2"

        MatriceElementiGlob(0, 26) = "Vuoto3"
        MatriceElementiGlob(0, 27) = "Vuoto4"
        MatriceElementiGlob(0, 28) = "Rot.Trasv"
        MatriceElementiGlob(0, 29) = "Kwinkler"
        MatriceElementiGlob(0, 30) = "Num.Sudd."
        MatriceElementiGlob(0, 31) = "Vuoto5"
        MatriceElementiGlob(0, 32) = "Vuoto6"
        MatriceElementiGlob(0, 33) = "Vuoto7"
        MatriceElementiGlob(0, 34) = "Vuoto8"
        MatriceElementiGlob(0, 35) = "Vuoto9"
        MatriceElementiGlob(0, 36) = "Vuoto10"
        MatriceElementiGlob(0, 37) = "Vuoto11"

        MatriceElementiGlob(0, 38) = "Vuoto12"
        MatriceElementiGlob(0, 39) = "Vuoto13"
        MatriceElementiGlob(0, 40) = "Vuoto14"
        MatriceElementiGlob(0, 41) = "Vuoto15"
        MatriceElementiGlob(0, 42) = "Vuoto16"
        MatriceElementiGlob(0, 43) = "Vuoto17"
        MatriceElementiGlob(0, 44) = "Vuoto18"
        MatriceElementiGlob(0, 45) = "Vuoto19"
        MatriceElementiGlob(0, 46) = "Vuoto20"
        MatriceElementiGlob(0, 47) = "Vuoto21"
        MatriceElementiGlob(0, 48) = "Vuoto22"
        MatriceElementiGlob(0, 49) = "Vuoto23"
        MatriceElementiGlob(0, 50) = "Vuoto24"

        ' Nodi spans columns 0 to 25. Xp, Yp and Zp are at 3 to 5, Carico1 to Carico6 at 6 to 11,
        ' the six Som labels at 12 to 17, and the six Svinc labels at 20 to 25, in the order X, Y,
        ' Z, RX, RY, RZ.
        Nodi(0, 0) = "PrimaColonna"
        Nodi(0, 1) = "Indice"
        Nodi(0, 2) = "Codice"
        Nodi(0, 3) = "Xp"
        Nodi(0, 4) = "Yp"
        Nodi(0, 5) = "Zp"
        Nodi(0, 6) = "Carico1"
        Nodi(0, 7) = "Carico2"
        Nodi(0, 8) = "Carico3"
        Nodi(0, 9) = "Carico4"
        Nodi(0, 10) = "Carico5"
        Nodi(0, 11) = "Carico6"
        Nodi(0, 12) = "SomCx"
        Nodi(0, 13) = "SomCy"
        Nodi(0, 14) = "SomCz"
        Nodi(0, 15) = "SomMx"
        Nodi(0, 16) = "SomMy"
        Nodi(0, 17) = "SomMz"
        Nodi(0, 18) = "Vuoto1"
        Nodi(0, 19) = "Vuoto2"
        Nodi(0, 20) = "Svinc X"
        Nodi(0, 21) = "Svinc Y"
        Nodi(0, 22) = "Svinc Z"
        Nodi(0, 23) = "Svinc RX"
        Nodi(0, 24) = "Svinc RY"
        Nodi(0, 25) = "Svinc RZ"

        ' NodiGlob repeats the labels of Nodi for columns 0 to 19 but ends at column 20 with
        ' "Vuoto3" instead of "Svinc X", so its second dimension need only reach 20.
        NodiGlob(0, 0) = "PrimaColonna"
        NodiGlob(0, 1) = "Indice"
        NodiGlob(0, 2) = "Codice"
        NodiGlob(0, 3) = "Xp"
        NodiGlob(0, 4) = "Yp"
        NodiGlob(0, 5) = "Zp"
        NodiGlob(0, 6) = "Carico1"
        NodiGlob(0, 7) = "Carico2"
        NodiGlob(0, 8) = "Carico3"
        NodiGlob(0, 9) = "Carico4"
        NodiGlob(0, 10) = "Carico5"
        NodiGlob(0, 11) = "Carico6"
        NodiGlob(0, 12) = "SomCx"
        NodiGlob(0, 13) = "SomCy"
        NodiGlob(0, 14) = "SomCz"
        NodiGlob(0, 15) = "SomMx"
        NodiGlob(0, 16) = "SomMy"

        NodiGlob(0, 17) = "SomMz"
        NodiGlob(0, 18) = "Vuoto1"
        NodiGlob(0, 19) = "Vuoto2"
        NodiGlob(0, 20) = "Vuoto3"

        ' Sezioni, Materiali and Carichi each span columns 0 to 20. Here the labels B, H, B1, H1,
        ' D1, D2, Sp1 and Sp2 fill columns 3 to 10, and Area, Ix, Iy and Iz fill 11 to 14.
        Sezioni(0, 0) = "PrimaColonna"
        Sezioni(0, 1) = "Nome"
        Sezioni(0, 2) = "NomePers."
        Sezioni(0, 3) = "B"
        Sezioni(0, 4) = "H"
        Sezioni(0, 5) = "B1"
        Sezioni(0, 6) = "H1"
        Sezioni(0, 7) = "D1"
        Sezioni(0, 8) = "D2"
        Sezioni(0, 9) = "Sp1"
        Sezioni(0, 10) = "Sp2"
        Sezioni(0, 11) = "Area"
        Sezioni(0, 12) = "Ix"
        Sezioni(0, 13) = "Iy"
        Sezioni(0, 14) = "Iz"
        Sezioni(0, 15) = "Vuoto1"
        Sezioni(0, 16) = "Vuoto2"
        Sezioni(0, 17) = "Vuoto3"
        Sezioni(0, 18) = "Vuoto4"
        Sezioni(0, 19) = "Vuoto5"
        Sezioni(0, 20) = "Vuoto6"


        ' E, Poisson, G, PS and Dil.Termica occupy columns 3 to 7. The Vuoto labels start at
        ' Vuoto2 in column 8, so this array has no Vuoto1.
        Materiali(0, 0) = "PrimaColonna"
        Materiali(0, 1) = "Nome"
        Materiali(0, 2) = "NomePers."
        Materiali(0, 3) = "E"
        Materiali(0, 4) = "Poisson"
        Materiali(0, 5) = "G"
        Materiali(0, 6) = "PS"
        Materiali(0, 7) = "Dil.Termica"
        Materiali(0, 8) = "Vuoto2"
        Materiali(0, 9) = "Vuoto3"
        Materiali(0, 10) = "Vuoto4"
        Materiali(0, 11) = "Vuoto5"
        Materiali(0, 12) = "Vuoto6"
        Materiali(0, 13) = "Vuoto7"
        Materiali(0, 14) = "Vuoto8"
        Materiali(0, 15) = "Vuoto9"
        Materiali(0, 16) = "Vuoto10"
        Materiali(0, 17) = "Vuoto11"
        Materiali(0, 18) = "Vuoto12"
        Materiali(0, 19) = "Vuoto13"
        Materiali(0, 20) = "Vuoto14"


        ' Column 1 is labelled "Codice" here, as in Combinazioni, while Sezioni and Materiali use
        ' "Nome". Valore, dxi and dxk follow at columns 3 to 5.
        Carichi(0, 0) = "PrimaColonna"
        Carichi(0, 1) = "Codice"
        Carichi(0, 2) = "NomePers."
        Carichi(0, 3) = "Valore"
        Carichi(0, 4) = "dxi"

        Carichi(0, 5) = "dxk"
        Carichi(0, 6) = "Term.Trasv."
        Carichi(0, 7) = "Term.Long."
        Carichi(0, 8) = "Massa Sismica"
        Carichi(0, 9) = "Vuoto2"
        Carichi(0, 10) = "Vuoto3"
        Carichi(0, 11) = "Vuoto4"
        Carichi(0, 12) = "Vuoto5"
        Carichi(0, 13) = "Vuoto6"
        Carichi(0, 14) = "Vuoto7"
        Carichi(0, 15) = "Vuoto8"
        Carichi(0, 16) = "Vuoto9"
        Carichi(0, 17) = "Vuoto10"
        Carichi(0, 18) = "Vuoto11"
        Carichi(0, 19) = "Vuoto12"
        Carichi(0, 20) = "Vuoto13"

        ' Combinazioni spans columns 0 to 22, with CaricoN and MoltN alternating: CaricoN sits at
        ' column 2N+1 and MoltN at 2N+2, so Carico10 lands at 21 and Molt10 at 22.
        Combinazioni(0, 0) = "PrimaColonna"
        Combinazioni(0, 1) = "Codice"
        Combinazioni(0, 2) = "NomePers."
        Combinazioni(0, 3) = "Carico1"
        Combinazioni(0, 4) = "Molt1"
        Combinazioni(0, 5) = "Carico2"
        Combinazioni(0, 6) = "Molt2"
        Combinazioni(0, 7) = "Carico3"
        Combinazioni(0, 8) = "Molt3"
        Combinazioni(0, 9) = "Carico4"
        Combinazioni(0, 10) = "Molt4"
        Combinazioni(0, 11) = "Carico5"

        Combinazioni(0, 12) = "Molt5"
        Combinazioni(0, 13) = "Carico6"
        Combinazioni(0, 14) = "Molt6"
        Combinazioni(0, 15) = "Carico7"
        Combinazioni(0, 16) = "Molt7"
        Combinazioni(0, 17) = "Carico8"
        Combinazioni(0, 18) = "Molt8"
        Combinazioni(0, 19) = "Carico9"
        Combinazioni(0, 20) = "Molt9"
        Combinazioni(0, 21) = "Carico10"
        Combinazioni(0, 22) = "Molt10"

    End Sub

End Module
