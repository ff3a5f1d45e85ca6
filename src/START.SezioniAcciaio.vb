Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports STRUCTURA.PRINCIPALE


Partial Module START

    ''' <summary>
    ''' Fills the shared SezioniAcciaio table with header rows and steel profile rows 0 to 123, then
    ''' adds each profile designation to ComboBoxProfiliIPEHE once. The table is rewritten on every
    ''' call, but the list is filled only on the first call that runs to the end. The table must
    ''' already be sized to at least (123, 19); a smaller first or second dimension makes one of the
    ''' writes below throw IndexOutOfRangeException before the list is touched.
    ''' </summary>
    Public Sub CompilaSezioniAcciaio()
        'NOME COMPONENTE
        '0
        'PESO
        '1
        'PROFILO
        '2-7
        'AREE E INERZIE
        '8-18
        'OFFSET
        '19

        SezioniAcciaio(0, 0) = "designation"
        ' Column 1 of every header row holds a non-empty label, never Nothing, so the scan near
        ' the end of this sub passes over header rows instead of stopping at them. Units follow
        ' the labels: mm for the cross-section dimensions in columns 2 to 7, and cm powers for
        ' columns 8 to 18. Convert mm to cm by dividing by 10 before combining the two groups.
        SezioniAcciaio(0, 1) = "g (Kg/m)"
        ' Columns 2 to 7 describe the cross-section in mm: h is overall height, b flange width, tw
        ' web thickness, tf flange thickness, r1 the web-to-flange fillet radius and r2 the flange
        ' toe radius. The label strings sit in rows 0, 25, 50 and 93, in the same columns where
        ' profile rows keep numbers, so any numeric pass over a column has to step over those
        ' rows.
        SezioniAcciaio(0, 2) = "h (mm)"
        SezioniAcciaio(0, 3) = "b (mm)"
        ' tw times the clear web depth gives the web plate area: for HE 100 A, (96 − 2 × 8) × 5 =
        ' 400 mm2, or 4.0 cm2.
        SezioniAcciaio(0, 4) = "tw (mm)"
        ' The clear depth between flanges is h − 2·tf. For HE 100 A that is 96 − 2 × 8 = 80 mm,
        ' and taking off the two 12 mm root radii leaves 56 mm of straight web.
        SezioniAcciaio(0, 5) = "tf (mm)"
        SezioniAcciaio(0, 6) = "r1 (mm)"
        SezioniAcciaio(0, 7) = "r2 (mm)"
        ' A includes the fillets as well as the plates. For HE 100 A the plates give 2 × 10 × 0.8
        ' + 8.0 × 0.5 = 20.0 cm2, and the four fillets add 4 × (1 − π/4) × 1.2² = 1.24 cm2, which
        ' together make the stored 21.24.
        SezioniAcciaio(0, 8) = "A (cm2)"
        ' Iy is taken about the strong axis, parallel to the flanges, and grows roughly with the
        ' cube of depth: the table runs from 349.2 cm4 for HE 100 A to 553800 cm4 for HE 1000 A.
        SezioniAcciaio(0, 9) = "Iy (cm4)"
        ' Wy is Iy divided by the distance from the centroid to the outer fibre, h / 2 in cm.
        ' Dividing a bending moment in kN·cm by Wy in cm3 gives an edge stress in kN/cm2.
        SezioniAcciaio(0, 10) = "Wy (cm3)"
        ' Wpl,y is the strong-axis plastic modulus, the value for a section yielded through its
        ' whole depth. Dividing it by Wy gives the shape factor, worked out for HE 100 A a few
        ' lines down.
        SezioniAcciaio(0, 11) = "Wpl,y (cm3)"
        ' iy = sqrt(Iy / A) in cm. A buckling length in cm divided by iy gives the strong-axis
        ' slenderness: 300 cm / 4.06 = 73.9 for HE 100 A.
        SezioniAcciaio(0, 12) = "iy (cm)"
        SezioniAcciaio(0, 13) = "Iz (cm4)"
        SezioniAcciaio(0, 14) = "Wz (cm3)"
        SezioniAcciaio(0, 15) = "Wpl,z (cm3)"
        ' iz = sqrt(Iz / A). For HE 100 A, sqrt(133.8 / 21.24) = 2.51 cm, well below its iy of
        ' 4.06, so with equal buckling lengths the weak axis gives the larger slenderness.
        SezioniAcciaio(0, 16) = "iz (cm)"
        ' IT is the St Venant torsion constant in cm4 and grows with the cube of plate thickness,
        ' so IPE 80 stores 0.7 while HE 1000 M stores 1701.
        SezioniAcciaio(0, 17) = "IT (cm4)"
        ' Iw scales with the sixth power of length, so converting a cm6 value to mm6 multiplies it
        ' by 10^6. Row values have to stay in cm6 to match this label.
        SezioniAcciaio(0, 18) = "Iw (cm6)"


        'HE 100 A
        SezioniAcciaio(1, 0) = "HE 100 A"
        ' Weight follows from area at 0.785 kg/m per cm2 of steel: 21.24 x 0.785 = 16.67, stored
        ' as 16.7. This is a quick check when adding or correcting a row.
        SezioniAcciaio(1, 1) = 16.7
        ' The number in the designation is not the height. HE 100 A is 96 mm deep, so geometry
        ' must come from column 2, not from parsing the name.
        SezioniAcciaio(1, 2) = 96
        ' In every HE A row up to HE 300 A the flange width equals the number in the name, 100
        ' here, while the height falls short of it. From HE 320 A on, b stays at 300 mm.
        SezioniAcciaio(1, 3) = 100
        SezioniAcciaio(1, 4) = 5.0
        SezioniAcciaio(1, 5) = 8.0
        SezioniAcciaio(1, 6) = 12.0
        SezioniAcciaio(1, 7) = 0.0
        ' Areas and section properties are in cm units, while the dimensions above are in mm.
        SezioniAcciaio(1, 8) = 21.24
        SezioniAcciaio(1, 9) = 349.2
        ' Elastic modulus is Iy over half the height in cm: 349.2 / (9.6 / 2) = 72.75, stored as
        ' 72.76.
        SezioniAcciaio(1, 10) = 72.76
        ' Strong-axis shape factor for this row: 83.01 / 72.76 = 1.14.
        SezioniAcciaio(1, 11) = 83.01
        ' Radius of gyration is the square root of Iy over A: sqrt(349.2 / 21.24) = 4.055, stored
        ' as 4.06.
        SezioniAcciaio(1, 12) = 4.06
        SezioniAcciaio(1, 13) = 133.8
        ' For these symmetric flanges, Wz is Iz over half the width: 133.8 / (10 / 2) = 26.76.
        SezioniAcciaio(1, 14) = 26.76
        SezioniAcciaio(1, 15) = 41.14
        SezioniAcciaio(1, 16) = 2.51
        ' The plate formula Σ b·t³ / 3 gives only 2 × 10 × 0.8³ / 3 + 8.8 × 0.5³ / 3 = 3.78 cm4
        ' against the stored 5.24, so IT cannot be rebuilt from columns 2 to 6 with that formula
        ' alone.
        SezioniAcciaio(1, 17) = 5.24
        ' Warping constants are in cm6 and reach eight digits further down, for example 32070000
        ' for HE 1000 A.
        SezioniAcciaio(1, 18) = 2580

        'HE 1000 A
        SezioniAcciaio(2, 0) = "HE 1000 A"
        ' Weight check: 346.8 x 0.785 = 272.2, stored as 272.
        SezioniAcciaio(2, 1) = 272
        ' HE 1000 A sits in row 2, between HE 100 A and HE 120 A, so it becomes the second list
        ' entry, index 1, rather than coming after HE 900 A.
        SezioniAcciaio(2, 2) = 990
        SezioniAcciaio(2, 3) = 300
        SezioniAcciaio(2, 4) = 16.5
        SezioniAcciaio(2, 5) = 31
        SezioniAcciaio(2, 6) = 30
        SezioniAcciaio(2, 7) = 0.0
        SezioniAcciaio(2, 8) = 346.8
        ' Modulus check: 553800 / (99 / 2) = 11188, stored as 11190.
        SezioniAcciaio(2, 9) = 553800
        SezioniAcciaio(2, 10) = 11190
        SezioniAcciaio(2, 11) = 12820
        ' iy check: sqrt(553800 / 346.8) = sqrt(1596.9) = 39.96.
        SezioniAcciaio(2, 12) = 39.96
        SezioniAcciaio(2, 13) = 14000
        ' Wz check with b = 30 cm: 14000 / 15 = 933.3 against 933.6.
        SezioniAcciaio(2, 14) = 933.6
        SezioniAcciaio(2, 15) = 1470
        SezioniAcciaio(2, 16) = 6.35
        SezioniAcciaio(2, 17) = 822.4
        ' This is the largest warping value in the table.
        SezioniAcciaio(2, 18) = 32070000

        'HE 120 A
        SezioniAcciaio(3, 0) = "HE 120 A"
        ' Weight check: 25.34 x 0.785 = 19.89, stored as 19.9.
        SezioniAcciaio(3, 1) = 19.9
        SezioniAcciaio(3, 2) = 114
        SezioniAcciaio(3, 3) = 120
        SezioniAcciaio(3, 4) = 5.0
        SezioniAcciaio(3, 5) = 8.0
        SezioniAcciaio(3, 6) = 12.0
        SezioniAcciaio(3, 7) = 0.0
        SezioniAcciaio(3, 8) = 25.34
        SezioniAcciaio(3, 9) = 606.2
        ' Modulus check: 606.2 / (11.4 / 2) = 106.35, stored as 106.3.
        SezioniAcciaio(3, 10) = 106.3
        SezioniAcciaio(3, 11) = 119.5
        SezioniAcciaio(3, 12) = 4.89
        SezioniAcciaio(3, 13) = 230.9
        ' Wz check: 230.9 / (12 / 2) = 38.48, exactly the stored value.
        SezioniAcciaio(3, 14) = 38.48
        SezioniAcciaio(3, 15) = 58.85
        SezioniAcciaio(3, 16) = 3.02
        SezioniAcciaio(3, 17) = 5.99
        SezioniAcciaio(3, 18) = 6470

        'HE 140 A
        SezioniAcciaio(4, 0) = "HE 140 A"
        ' Weight check: 31.42 x 0.785 = 24.66, stored as 24.7.
        SezioniAcciaio(4, 1) = 24.7
        SezioniAcciaio(4, 2) = 133
        SezioniAcciaio(4, 3) = 140
        SezioniAcciaio(4, 4) = 5.5
        SezioniAcciaio(4, 5) = 8.5
        SezioniAcciaio(4, 6) = 12
        SezioniAcciaio(4, 7) = 0.0
        SezioniAcciaio(4, 8) = 31.42
        SezioniAcciaio(4, 9) = 1033
        ' Modulus check with h = 13.3 cm: 1033 / 6.65 = 155.3 against 155.4.
        SezioniAcciaio(4, 10) = 155.4
        SezioniAcciaio(4, 11) = 173.5
        SezioniAcciaio(4, 12) = 5.73
        SezioniAcciaio(4, 13) = 389.3
        SezioniAcciaio(4, 14) = 55.62
        SezioniAcciaio(4, 15) = 84.85
        ' iz check: sqrt(389.3 / 31.42) = sqrt(12.39) = 3.52.
        SezioniAcciaio(4, 16) = 3.52
        SezioniAcciaio(4, 17) = 8.13
        SezioniAcciaio(4, 18) = 15060

        'HE 160 A
        SezioniAcciaio(5, 0) = "HE 160 A"
        ' Weight check: 38.77 x 0.785 = 30.43, stored as 30.4.
        SezioniAcciaio(5, 1) = 30.4
        SezioniAcciaio(5, 2) = 152
        SezioniAcciaio(5, 3) = 160
        SezioniAcciaio(5, 4) = 6.0
        SezioniAcciaio(5, 5) = 9.0
        SezioniAcciaio(5, 6) = 15.0
        SezioniAcciaio(5, 7) = 0.0
        SezioniAcciaio(5, 8) = 38.77
        SezioniAcciaio(5, 9) = 1673
        ' Modulus check: 1673 / 7.6 = 220.1.
        SezioniAcciaio(5, 10) = 220.1
        SezioniAcciaio(5, 11) = 245.1
        SezioniAcciaio(5, 12) = 6.57
        SezioniAcciaio(5, 13) = 615.6
        ' Wz check: 615.6 / 8 = 76.95, exactly the stored value.
        SezioniAcciaio(5, 14) = 76.95
        SezioniAcciaio(5, 15) = 117.6
        SezioniAcciaio(5, 16) = 3.98
        SezioniAcciaio(5, 17) = 12.19
        SezioniAcciaio(5, 18) = 31410

        'HE 180 A
        SezioniAcciaio(6, 0) = "HE 180 A"
        SezioniAcciaio(6, 1) = 36.0
        ' An odd height gives a half-depth with two decimals: 171 mm is 8.55 cm, and 2510 / 8.55 =
        ' 293.6, which matches Wy below.
        SezioniAcciaio(6, 2) = 171
        SezioniAcciaio(6, 3) = 180
        SezioniAcciaio(6, 4) = 6.0
        SezioniAcciaio(6, 5) = 9.5
        SezioniAcciaio(6, 6) = 15.0
        SezioniAcciaio(6, 7) = 0.0
        SezioniAcciaio(6, 8) = 45.25
        SezioniAcciaio(6, 9) = 2510
        SezioniAcciaio(6, 10) = 293.6
        SezioniAcciaio(6, 11) = 324.9
        ' iy check: sqrt(2510 / 45.25) = sqrt(55.47) = 7.45.
        SezioniAcciaio(6, 12) = 7.45
        SezioniAcciaio(6, 13) = 924.6
        ' Wz check: 924.6 / 9 = 102.7.
        SezioniAcciaio(6, 14) = 102.7
        SezioniAcciaio(6, 15) = 156.5
        SezioniAcciaio(6, 16) = 4.52
        SezioniAcciaio(6, 17) = 14.8
        SezioniAcciaio(6, 18) = 60210

        'HE 200 A
        SezioniAcciaio(7, 0) = "HE 200 A"
        ' Weight check: 53.83 x 0.785 = 42.26, stored as 42.3.
        SezioniAcciaio(7, 1) = 42.3
        SezioniAcciaio(7, 2) = 190
        SezioniAcciaio(7, 3) = 200
        SezioniAcciaio(7, 4) = 6.5
        SezioniAcciaio(7, 5) = 10.0
        SezioniAcciaio(7, 6) = 18.0
        SezioniAcciaio(7, 7) = 0.0
        SezioniAcciaio(7, 8) = 53.83
        SezioniAcciaio(7, 9) = 3692
        ' Modulus check: 3692 / 9.5 = 388.6.
        SezioniAcciaio(7, 10) = 388.6
        ' Strong-axis shape factor here is 429.5 / 388.6 = 1.105, a little below the 1.14 of HE
        ' 100 A.
        SezioniAcciaio(7, 11) = 429.5
        SezioniAcciaio(7, 12) = 8.28
        SezioniAcciaio(7, 13) = 1336
        ' Wz check: 1336 / 10 = 133.6.
        SezioniAcciaio(7, 14) = 133.6
        SezioniAcciaio(7, 15) = 203.8
        ' iz check: sqrt(1336 / 53.83) = sqrt(24.82) = 4.98.
        SezioniAcciaio(7, 16) = 4.98
        SezioniAcciaio(7, 17) = 20.98
        SezioniAcciaio(7, 18) = 108000

        'HE 220 A
        SezioniAcciaio(8, 0) = "HE 220 A"
        ' Weight check: 64.34 x 0.785 = 50.51, stored as 50.5.
        SezioniAcciaio(8, 1) = 50.5
        SezioniAcciaio(8, 2) = 210
        SezioniAcciaio(8, 3) = 220
        SezioniAcciaio(8, 4) = 7.0
        SezioniAcciaio(8, 5) = 11.0
        SezioniAcciaio(8, 6) = 18.0
        SezioniAcciaio(8, 7) = 0.0
        SezioniAcciaio(8, 8) = 64.34
        SezioniAcciaio(8, 9) = 5410
        ' Modulus check: 5410 / 10.5 = 515.2.
        SezioniAcciaio(8, 10) = 515.2
        SezioniAcciaio(8, 11) = 568.5
        ' iy check: sqrt(5410 / 64.34) = sqrt(84.08) = 9.17.
        SezioniAcciaio(8, 12) = 9.17
        SezioniAcciaio(8, 13) = 1955
        ' Wz check: 1955 / 11 = 177.7.
        SezioniAcciaio(8, 14) = 177.7
        SezioniAcciaio(8, 15) = 270.6
        SezioniAcciaio(8, 16) = 5.51
        SezioniAcciaio(8, 17) = 28.46
        SezioniAcciaio(8, 18) = 193300

        'HE 240 A
        SezioniAcciaio(9, 0) = "HE 240 A"
        ' Weight check: 76.84 x 0.785 = 60.32, stored as 60.3.
        SezioniAcciaio(9, 1) = 60.3
        SezioniAcciaio(9, 2) = 230
        SezioniAcciaio(9, 3) = 240
        SezioniAcciaio(9, 4) = 7.5
        SezioniAcciaio(9, 5) = 12.0
        SezioniAcciaio(9, 6) = 21.0
        SezioniAcciaio(9, 7) = 0.0
        SezioniAcciaio(9, 8) = 76.84
        SezioniAcciaio(9, 9) = 7763
        ' Modulus check: 7763 / 11.5 = 675.0 against 675.1.
        SezioniAcciaio(9, 10) = 675.1
        SezioniAcciaio(9, 11) = 744.6
        ' iy check: sqrt(7763 / 76.84) = sqrt(101.0) = 10.05.
        SezioniAcciaio(9, 12) = 10.05
        SezioniAcciaio(9, 13) = 2769
        ' Wz check: 2769 / 12 = 230.75, stored as 230.7.
        SezioniAcciaio(9, 14) = 230.7
        SezioniAcciaio(9, 15) = 351.7
        SezioniAcciaio(9, 16) = 6.0
        SezioniAcciaio(9, 17) = 41.55
        SezioniAcciaio(9, 18) = 328500

        'HE 260 A
        SezioniAcciaio(10, 0) = "HE 260 A"
        ' Weight check: 86.82 x 0.785 = 68.15, stored as 68.2.
        SezioniAcciaio(10, 1) = 68.2
        SezioniAcciaio(10, 2) = 250
        SezioniAcciaio(10, 3) = 260
        SezioniAcciaio(10, 4) = 7.5
        SezioniAcciaio(10, 5) = 12.5
        SezioniAcciaio(10, 6) = 24.0
        SezioniAcciaio(10, 7) = 0.0
        SezioniAcciaio(10, 8) = 86.82
        SezioniAcciaio(10, 9) = 10450
        ' Modulus check: 10450 / 12.5 = 836.0 against 836.4, the gap coming from Iy being rounded
        ' to four figures.
        SezioniAcciaio(10, 10) = 836.4
        SezioniAcciaio(10, 11) = 919.8
        ' iy check: sqrt(10450 / 86.82) = sqrt(120.4) = 10.97.
        SezioniAcciaio(10, 12) = 10.97
        SezioniAcciaio(10, 13) = 3668
        SezioniAcciaio(10, 14) = 282.1
        SezioniAcciaio(10, 15) = 430.2
        SezioniAcciaio(10, 16) = 6.5
        SezioniAcciaio(10, 17) = 52.37
        SezioniAcciaio(10, 18) = 516400

        'HE 280 A
        SezioniAcciaio(11, 0) = "HE 280 A"
        ' Weight check: 97.26 x 0.785 = 76.35, stored as 76.4.
        SezioniAcciaio(11, 1) = 76.4
        SezioniAcciaio(11, 2) = 270
        SezioniAcciaio(11, 3) = 280
        SezioniAcciaio(11, 4) = 8.0
        SezioniAcciaio(11, 5) = 13.0
        SezioniAcciaio(11, 6) = 24.0
        SezioniAcciaio(11, 7) = 0.0
        SezioniAcciaio(11, 8) = 97.26
        SezioniAcciaio(11, 9) = 13670
        ' Modulus check: 13670 / 13.5 = 1012.6, stored as 1013.
        SezioniAcciaio(11, 10) = 1013
        SezioniAcciaio(11, 11) = 1112
        SezioniAcciaio(11, 12) = 11.86
        SezioniAcciaio(11, 13) = 4763
        ' Wz check: 4763 / 14 = 340.2.
        SezioniAcciaio(11, 14) = 340.2
        SezioniAcciaio(11, 15) = 518.1
        SezioniAcciaio(11, 16) = 7.0
        SezioniAcciaio(11, 17) = 62.1
        SezioniAcciaio(11, 18) = 785400

        'HE 300 A
        SezioniAcciaio(12, 0) = "HE 300 A"
        ' Weight check: 112.5 x 0.785 = 88.31, stored as 88.3.
        SezioniAcciaio(12, 1) = 88.3
        SezioniAcciaio(12, 2) = 290
        SezioniAcciaio(12, 3) = 300
        SezioniAcciaio(12, 4) = 8.5
        SezioniAcciaio(12, 5) = 14.0
        SezioniAcciaio(12, 6) = 27.0
        SezioniAcciaio(12, 7) = 0.0
        SezioniAcciaio(12, 8) = 112.5
        SezioniAcciaio(12, 9) = 18260
        ' Modulus check: 18260 / 14.5 = 1259.3, stored as 1260.
        SezioniAcciaio(12, 10) = 1260
        SezioniAcciaio(12, 11) = 1383
        SezioniAcciaio(12, 12) = 12.74
        SezioniAcciaio(12, 13) = 6310
        SezioniAcciaio(12, 14) = 420.6
        SezioniAcciaio(12, 15) = 641.2
        ' iz check: sqrt(6310 / 112.5) = sqrt(56.09) = 7.49.
        SezioniAcciaio(12, 16) = 7.49
        SezioniAcciaio(12, 17) = 85.17
        ' The numeric cells mix whole-number literals such as 290 with decimal ones such as 390.0.
        ' Code reading a cell should go through a numeric conversion rather than assume one stored
        ' type.
        SezioniAcciaio(12, 18) = 1200000


        'HE 320 A
        SezioniAcciaio(13, 0) = "HE 320 A"
        ' Weight check: 124.4 x 0.785 = 97.65, stored as 97.6.
        SezioniAcciaio(13, 1) = 97.6
        SezioniAcciaio(13, 2) = 310
        ' From HE 320 A on, b is fixed at 300 mm, so the flanges stop widening and Iz grows only
        ' through thicker flanges: 6985 here against 6310 for HE 300 A.
        SezioniAcciaio(13, 3) = 300
        SezioniAcciaio(13, 4) = 9.0
        SezioniAcciaio(13, 5) = 15.5
        SezioniAcciaio(13, 6) = 27.0
        SezioniAcciaio(13, 7) = 0.0
        SezioniAcciaio(13, 8) = 124.4
        SezioniAcciaio(13, 9) = 22930
        ' Modulus check: 22930 / 15.5 = 1479.4, stored as 1479.
        SezioniAcciaio(13, 10) = 1479
        SezioniAcciaio(13, 11) = 1628
        SezioniAcciaio(13, 12) = 13.58
        SezioniAcciaio(13, 13) = 6985
        SezioniAcciaio(13, 14) = 465.7
        SezioniAcciaio(13, 15) = 709.7
        ' iz check: sqrt(6985 / 124.4) = sqrt(56.15) = 7.49, the same as HE 300 A because area and
        ' Iz rose together.
        SezioniAcciaio(13, 16) = 7.49
        SezioniAcciaio(13, 17) = 108.0
        SezioniAcciaio(13, 18) = 1512000


        'HE 340 A
        SezioniAcciaio(14, 0) = "HE 340 A"
        ' Weight check: 133.5 x 0.785 = 104.8, stored as the whole number 105.
        SezioniAcciaio(14, 1) = 105
        SezioniAcciaio(14, 2) = 330
        SezioniAcciaio(14, 3) = 300
        SezioniAcciaio(14, 4) = 9.5
        SezioniAcciaio(14, 5) = 16.5
        SezioniAcciaio(14, 6) = 27.0
        SezioniAcciaio(14, 7) = 0.0
        SezioniAcciaio(14, 8) = 133.5
        SezioniAcciaio(14, 9) = 27690
        SezioniAcciaio(14, 10) = 1678
        SezioniAcciaio(14, 11) = 1850
        ' iy check: sqrt(27690 / 133.5) = sqrt(207.4) = 14.40.
        SezioniAcciaio(14, 12) = 14.4
        SezioniAcciaio(14, 13) = 7436
        SezioniAcciaio(14, 14) = 495.7
        SezioniAcciaio(14, 15) = 755.9
        SezioniAcciaio(14, 16) = 7.46
        SezioniAcciaio(14, 17) = 127.2
        SezioniAcciaio(14, 18) = 1824000


        'HE 360 A
        SezioniAcciaio(15, 0) = "HE 360 A"
        ' Weight check: 142.8 x 0.785 = 112.1, stored as 112.
        SezioniAcciaio(15, 1) = 112
        SezioniAcciaio(15, 2) = 350
        SezioniAcciaio(15, 3) = 300
        SezioniAcciaio(15, 4) = 10.0
        SezioniAcciaio(15, 5) = 17.5
        SezioniAcciaio(15, 6) = 27.0
        SezioniAcciaio(15, 7) = 0.0
        SezioniAcciaio(15, 8) = 142.8
        SezioniAcciaio(15, 9) = 33090
        ' Modulus check: 33090 / 17.5 = 1890.9, stored as 1891.
        SezioniAcciaio(15, 10) = 1891
        SezioniAcciaio(15, 11) = 2088
        ' iy check: sqrt(33090 / 142.8) = sqrt(231.7) = 15.22.
        SezioniAcciaio(15, 12) = 15.22
        SezioniAcciaio(15, 13) = 7887
        SezioniAcciaio(15, 14) = 525.8
        SezioniAcciaio(15, 15) = 802.3
        SezioniAcciaio(15, 16) = 7.43
        SezioniAcciaio(15, 17) = 148.8
        SezioniAcciaio(15, 18) = 2177000

        'HE 400 A
        SezioniAcciaio(16, 0) = "HE 400 A"
        ' Weight check: 159.0 x 0.785 = 124.8, stored as 125.0.
        SezioniAcciaio(16, 1) = 125.0
        SezioniAcciaio(16, 2) = 390.0
        SezioniAcciaio(16, 3) = 300.0
        SezioniAcciaio(16, 4) = 11.0
        SezioniAcciaio(16, 5) = 19.0
        SezioniAcciaio(16, 6) = 27.0
        SezioniAcciaio(16, 7) = 0.0
        SezioniAcciaio(16, 8) = 159.0
        ' Modulus check: 45070 / 19.5 = 2311.3.
        SezioniAcciaio(16, 9) = 45070
        SezioniAcciaio(16, 10) = 2311
        SezioniAcciaio(16, 11) = 2562
        ' iy check: sqrt(45070 / 159.0) = sqrt(283.5) = 16.84.
        SezioniAcciaio(16, 12) = 16.84
        SezioniAcciaio(16, 13) = 8564
        SezioniAcciaio(16, 14) = 570.9
        SezioniAcciaio(16, 15) = 872.9
        ' iz check: sqrt(8564 / 159.0) = sqrt(53.86) = 7.34.
        SezioniAcciaio(16, 16) = 7.34
        SezioniAcciaio(16, 17) = 189.0
        SezioniAcciaio(16, 18) = 2942000

        'HE 450 A
        SezioniAcciaio(17, 0) = "HE 450 A"
        ' Weight check: 178.0 x 0.785 = 139.7, stored as 140.0.
        SezioniAcciaio(17, 1) = 140.0
        SezioniAcciaio(17, 2) = 440.0
        SezioniAcciaio(17, 3) = 300.0
        SezioniAcciaio(17, 4) = 11.5
        SezioniAcciaio(17, 5) = 21.0
        SezioniAcciaio(17, 6) = 27.0
        SezioniAcciaio(17, 7) = 0.0
        SezioniAcciaio(17, 8) = 178.0
        SezioniAcciaio(17, 9) = 63720
        ' Modulus check: 63720 / 22 = 2896.4.
        SezioniAcciaio(17, 10) = 2896
        SezioniAcciaio(17, 11) = 3216
        ' iy check: sqrt(63720 / 178.0) = sqrt(358.0) = 18.92.
        SezioniAcciaio(17, 12) = 18.92
        SezioniAcciaio(17, 13) = 9465
        SezioniAcciaio(17, 14) = 631.0
        SezioniAcciaio(17, 15) = 965.5
        SezioniAcciaio(17, 16) = 7.29
        SezioniAcciaio(17, 17) = 243.8
        SezioniAcciaio(17, 18) = 4148000

        'HE 500 A
        SezioniAcciaio(18, 0) = "HE 500 A"
        ' Weight check: 197.5 x 0.785 = 155.0.
        SezioniAcciaio(18, 1) = 155.0
        SezioniAcciaio(18, 2) = 490.0
        SezioniAcciaio(18, 3) = 300.0
        SezioniAcciaio(18, 4) = 12.0
        SezioniAcciaio(18, 5) = 23.0
        SezioniAcciaio(18, 6) = 27.0
        SezioniAcciaio(18, 7) = 0.0
        SezioniAcciaio(18, 8) = 197.5
        SezioniAcciaio(18, 9) = 86970
        ' Modulus check: 86970 / 24.5 = 3549.8, stored as 3550.
        SezioniAcciaio(18, 10) = 3550
        SezioniAcciaio(18, 11) = 3949
        ' iy check: sqrt(86970 / 197.5) = sqrt(440.4) = 20.98.
        SezioniAcciaio(18, 12) = 20.98
        SezioniAcciaio(18, 13) = 10370
        SezioniAcciaio(18, 14) = 691.1
        SezioniAcciaio(18, 15) = 1059
        SezioniAcciaio(18, 16) = 7.24
        SezioniAcciaio(18, 17) = 309.3
        SezioniAcciaio(18, 18) = 5643000

        'HE 550 A
        SezioniAcciaio(19, 0) = "HE 550 A"
        ' Weight check: 211.8 x 0.785 = 166.3, stored as 166.0.
        SezioniAcciaio(19, 1) = 166.0
        SezioniAcciaio(19, 2) = 540.0
        SezioniAcciaio(19, 3) = 300.0
        SezioniAcciaio(19, 4) = 12.5
        SezioniAcciaio(19, 5) = 24.0
        SezioniAcciaio(19, 6) = 27.0
        SezioniAcciaio(19, 7) = 0.0
        SezioniAcciaio(19, 8) = 211.8
        SezioniAcciaio(19, 9) = 111900
        ' Modulus check: 111900 / 27 = 4144 against 4146.
        SezioniAcciaio(19, 10) = 4146
        SezioniAcciaio(19, 11) = 4622
        ' iy check: sqrt(111900 / 211.8) = sqrt(528.3) = 22.99.
        SezioniAcciaio(19, 12) = 22.99
        SezioniAcciaio(19, 13) = 10820
        SezioniAcciaio(19, 14) = 721.3
        SezioniAcciaio(19, 15) = 1107
        SezioniAcciaio(19, 16) = 7.15
        SezioniAcciaio(19, 17) = 351.5
        SezioniAcciaio(19, 18) = 7189000

        'HE 600 A
        SezioniAcciaio(20, 0) = "HE 600 A"
        ' Weight check: 226.5 x 0.785 = 177.8, stored as 178.0.
        SezioniAcciaio(20, 1) = 178.0
        SezioniAcciaio(20, 2) = 590.0
        SezioniAcciaio(20, 3) = 300.0
        SezioniAcciaio(20, 4) = 13.0
        SezioniAcciaio(20, 5) = 25.0
        SezioniAcciaio(20, 6) = 27.0
        SezioniAcciaio(20, 7) = 0.0
        SezioniAcciaio(20, 8) = 226.5
        SezioniAcciaio(20, 9) = 141200
        ' Modulus check: 141200 / 29.5 = 4786.4, stored as 4787.
        SezioniAcciaio(20, 10) = 4787
        SezioniAcciaio(20, 11) = 5350
        ' iy check: sqrt(141200 / 226.5) = sqrt(623.4) = 24.97.
        SezioniAcciaio(20, 12) = 24.97
        SezioniAcciaio(20, 13) = 11270
        SezioniAcciaio(20, 14) = 751.4
        SezioniAcciaio(20, 15) = 1156
        SezioniAcciaio(20, 16) = 7.05
        SezioniAcciaio(20, 17) = 397.8
        SezioniAcciaio(20, 18) = 8978000

        'HE 650 A
        SezioniAcciaio(21, 0) = "HE 650 A"
        ' Weight check: 241.6 x 0.785 = 189.7, stored as 190.0.
        SezioniAcciaio(21, 1) = 190.0
        SezioniAcciaio(21, 2) = 640.0
        SezioniAcciaio(21, 3) = 300.0
        SezioniAcciaio(21, 4) = 13.5
        SezioniAcciaio(21, 5) = 26.0
        SezioniAcciaio(21, 6) = 27.0
        SezioniAcciaio(21, 7) = 0.0
        SezioniAcciaio(21, 8) = 241.6
        SezioniAcciaio(21, 9) = 175200
        ' Modulus check: 175200 / 32 = 5475 against 5474.
        SezioniAcciaio(21, 10) = 5474
        SezioniAcciaio(21, 11) = 6136
        ' iy check: sqrt(175200 / 241.6) = sqrt(725.2) = 26.93.
        SezioniAcciaio(21, 12) = 26.93
        SezioniAcciaio(21, 13) = 11720
        SezioniAcciaio(21, 14) = 781.6
        SezioniAcciaio(21, 15) = 1205
        SezioniAcciaio(21, 16) = 6.97
        SezioniAcciaio(21, 17) = 448.3
        SezioniAcciaio(21, 18) = 11030000

        'HE 700 A
        SezioniAcciaio(22, 0) = "HE 700 A"
        ' Weight check: 260.5 x 0.785 = 204.5, stored as 204.0.
        SezioniAcciaio(22, 1) = 204.0
        SezioniAcciaio(22, 2) = 690.0
        SezioniAcciaio(22, 3) = 300.0
        SezioniAcciaio(22, 4) = 14.5
        SezioniAcciaio(22, 5) = 27.0
        SezioniAcciaio(22, 6) = 27.0
        SezioniAcciaio(22, 7) = 0.0
        SezioniAcciaio(22, 8) = 260.5
        SezioniAcciaio(22, 9) = 215300
        ' Modulus check: 215300 / 34.5 = 6240.6, stored as 6241.
        SezioniAcciaio(22, 10) = 6241
        SezioniAcciaio(22, 11) = 7032
        ' iy check: sqrt(215300 / 260.5) = sqrt(826.5) = 28.75.
        SezioniAcciaio(22, 12) = 28.75
        SezioniAcciaio(22, 13) = 12180
        SezioniAcciaio(22, 14) = 811.9
        SezioniAcciaio(22, 15) = 1257
        SezioniAcciaio(22, 16) = 6.84
        SezioniAcciaio(22, 17) = 513.9
        SezioniAcciaio(22, 18) = 13350000

        'HE 800 A
        SezioniAcciaio(23, 0) = "HE 800 A"
        ' Weight check: 285.8 x 0.785 = 224.4, stored as 224.0.
        SezioniAcciaio(23, 1) = 224.0
        SezioniAcciaio(23, 2) = 790.0
        SezioniAcciaio(23, 3) = 300.0
        SezioniAcciaio(23, 4) = 15.0
        SezioniAcciaio(23, 5) = 28.0
        SezioniAcciaio(23, 6) = 30.0
        SezioniAcciaio(23, 7) = 0.0
        SezioniAcciaio(23, 8) = 285.8
        SezioniAcciaio(23, 9) = 303400
        ' Modulus check: 303400 / 39.5 = 7681 against 7682.
        SezioniAcciaio(23, 10) = 7682
        SezioniAcciaio(23, 11) = 8699
        ' iy check: sqrt(303400 / 285.8) = sqrt(1061.6) = 32.58.
        SezioniAcciaio(23, 12) = 32.58
        SezioniAcciaio(23, 13) = 12640
        SezioniAcciaio(23, 14) = 842.6
        SezioniAcciaio(23, 15) = 1312
        SezioniAcciaio(23, 16) = 6.65
        SezioniAcciaio(23, 17) = 596.9
        SezioniAcciaio(23, 18) = 18290000

        'HE 900 A
        SezioniAcciaio(24, 0) = "HE 900 A"
        ' Weight check: 320.5 x 0.785 = 251.6, stored as 252.0.
        SezioniAcciaio(24, 1) = 252.0
        SezioniAcciaio(24, 2) = 890.0
        SezioniAcciaio(24, 3) = 300.0
        SezioniAcciaio(24, 4) = 16.0
        SezioniAcciaio(24, 5) = 30.0
        SezioniAcciaio(24, 6) = 30.0
        SezioniAcciaio(24, 7) = 0.0
        SezioniAcciaio(24, 8) = 320.5
        SezioniAcciaio(24, 9) = 422100
        ' Modulus check: 422100 / 44.5 = 9485.4, stored as 9485.
        SezioniAcciaio(24, 10) = 9485
        SezioniAcciaio(24, 11) = 10810
        ' iy check: sqrt(422100 / 320.5) = sqrt(1317.0) = 36.29.
        SezioniAcciaio(24, 12) = 36.29
        SezioniAcciaio(24, 13) = 13550
        SezioniAcciaio(24, 14) = 903.2
        SezioniAcciaio(24, 15) = 1414
        SezioniAcciaio(24, 16) = 6.5
        SezioniAcciaio(24, 17) = 736.8
        SezioniAcciaio(24, 18) = 24960000

        ' Row 25 repeats the labels to open the HE B block. The listing loop skips it only because
        ' column 0 is exactly "designation"; any new header row needs that same text, or it will
        ' appear as a selectable profile.
        SezioniAcciaio(25, 0) = "designation"
        SezioniAcciaio(25, 1) = "g (Kg/m)"
        SezioniAcciaio(25, 2) = "h (mm)"
        SezioniAcciaio(25, 3) = "b (mm)"
        SezioniAcciaio(25, 4) = "tw (mm)"
        SezioniAcciaio(25, 5) = "tf (mm)"
        SezioniAcciaio(25, 6) = "r1 (mm)"
        SezioniAcciaio(25, 7) = "r2 (mm)"
        SezioniAcciaio(25, 8) = "A (cm2)"
        SezioniAcciaio(25, 9) = "Iy (cm4)"
        SezioniAcciaio(25, 10) = "Wy (cm3)"
        SezioniAcciaio(25, 11) = "Wpl,y (cm3)"
        SezioniAcciaio(25, 12) = "iy (cm)"
        SezioniAcciaio(25, 13) = "Iz (cm4)"
        SezioniAcciaio(25, 14) = "Wz (cm3)"
        SezioniAcciaio(25, 15) = "Wpl,z (cm3)"
        SezioniAcciaio(25, 16) = "iz (cm)"
        SezioniAcciaio(25, 17) = "IT (cm4)"
        SezioniAcciaio(25, 18) = "Iw (cm6)"


        'HE 100 B
        SezioniAcciaio(26, 0) = "HE 100 B"
        ' Weight check: 26.04 x 0.785 = 20.44, stored as 20.4. Modulus check: 449.5 / 5 = 89.9
        ' against 89.91.
        SezioniAcciaio(26, 1) = 20.4
        ' HE B sections up to HE 300 B are square in outline, with h and b both equal to the
        ' number in the name: 100 by 100 here.
        SezioniAcciaio(26, 2) = 100
        SezioniAcciaio(26, 3) = 100
        SezioniAcciaio(26, 4) = 6.0
        SezioniAcciaio(26, 5) = 10.0
        SezioniAcciaio(26, 6) = 12.0
        SezioniAcciaio(26, 7) = 0.0
        SezioniAcciaio(26, 8) = 26.04
        ' iy check: sqrt(449.5 / 26.04) = sqrt(17.26) = 4.155, stored as 4.16.
        SezioniAcciaio(26, 9) = 449.5
        SezioniAcciaio(26, 10) = 89.91
        SezioniAcciaio(26, 11) = 104.2
        SezioniAcciaio(26, 12) = 4.16
        SezioniAcciaio(26, 13) = 167.3
        SezioniAcciaio(26, 14) = 33.45
        SezioniAcciaio(26, 15) = 51.42
        SezioniAcciaio(26, 16) = 2.53
        SezioniAcciaio(26, 17) = 9.25
        SezioniAcciaio(26, 18) = 3380

        'HE 1000 B
        SezioniAcciaio(27, 0) = "HE 1000 B"
        ' Weight check: 400.0 x 0.785 = 314.0, exactly the stored value.
        SezioniAcciaio(27, 1) = 314.0
        ' Unlike HE 1000 A at 990 mm, this section's height matches its name.
        SezioniAcciaio(27, 2) = 1000
        SezioniAcciaio(27, 3) = 300.0
        SezioniAcciaio(27, 4) = 19.0
        SezioniAcciaio(27, 5) = 36.0
        SezioniAcciaio(27, 6) = 30.0
        SezioniAcciaio(27, 7) = 0.0
        SezioniAcciaio(27, 8) = 400.0
        SezioniAcciaio(27, 9) = 644700
        ' Modulus check: 644700 / (100 / 2) = 12894, stored as 12890.
        SezioniAcciaio(27, 10) = 12890
        SezioniAcciaio(27, 11) = 14860
        ' iy check: sqrt(644700 / 400.0) = sqrt(1611.8) = 40.15.
        SezioniAcciaio(27, 12) = 40.15
        SezioniAcciaio(27, 13) = 16280
        SezioniAcciaio(27, 14) = 1085
        SezioniAcciaio(27, 15) = 1716
        SezioniAcciaio(27, 16) = 6.38
        SezioniAcciaio(27, 17) = 1254.0
        SezioniAcciaio(27, 18) = 37640000

        'HE 120 B
        SezioniAcciaio(28, 0) = "HE 120 B"
        ' Weight check: 34.01 x 0.785 = 26.70, stored as 26.7.
        SezioniAcciaio(28, 1) = 26.7
        SezioniAcciaio(28, 2) = 120
        SezioniAcciaio(28, 3) = 120
        SezioniAcciaio(28, 4) = 6.5
        SezioniAcciaio(28, 5) = 11.0
        SezioniAcciaio(28, 6) = 12.0
        SezioniAcciaio(28, 7) = 0.0
        SezioniAcciaio(28, 8) = 34.01
        SezioniAcciaio(28, 9) = 864.4
        ' Modulus check: 864.4 / 6 = 144.07, stored as 144.1.
        SezioniAcciaio(28, 10) = 144.1
        SezioniAcciaio(28, 11) = 165.2
        SezioniAcciaio(28, 12) = 5.04
        SezioniAcciaio(28, 13) = 317.5
        SezioniAcciaio(28, 14) = 52.92
        SezioniAcciaio(28, 15) = 80.97
        SezioniAcciaio(28, 16) = 3.06
        SezioniAcciaio(28, 17) = 13.84
        SezioniAcciaio(28, 18) = 9410

        'HE 140 B
        SezioniAcciaio(29, 0) = "HE 140 B"
        ' Weight check: 42.96 x 0.785 = 33.72, stored as 33.7.
        SezioniAcciaio(29, 1) = 33.7
        SezioniAcciaio(29, 2) = 140
        SezioniAcciaio(29, 3) = 140
        SezioniAcciaio(29, 4) = 7.0
        SezioniAcciaio(29, 5) = 12
        SezioniAcciaio(29, 6) = 12
        SezioniAcciaio(29, 7) = 0.0
        SezioniAcciaio(29, 8) = 42.96
        SezioniAcciaio(29, 9) = 1509
        ' Modulus check: 1509 / 7 = 215.6.
        SezioniAcciaio(29, 10) = 215.6
        SezioniAcciaio(29, 11) = 245.4
        SezioniAcciaio(29, 12) = 5.93
        SezioniAcciaio(29, 13) = 549.7
        SezioniAcciaio(29, 14) = 78.52
        SezioniAcciaio(29, 15) = 119.8
        SezioniAcciaio(29, 16) = 3.58
        SezioniAcciaio(29, 17) = 20.06
        SezioniAcciaio(29, 18) = 22480

        'HE 160 B
        SezioniAcciaio(30, 0) = "HE 160 B"
        ' Weight check: 54.25 x 0.785 = 42.59, stored as 42.6.
        SezioniAcciaio(30, 1) = 42.6
        SezioniAcciaio(30, 2) = 160
        SezioniAcciaio(30, 3) = 160
        SezioniAcciaio(30, 4) = 8.0
        SezioniAcciaio(30, 5) = 13
        SezioniAcciaio(30, 6) = 15
        SezioniAcciaio(30, 7) = 0.0
        SezioniAcciaio(30, 8) = 54.25
        SezioniAcciaio(30, 9) = 2492
        ' Modulus check: 2492 / 8 = 311.5.
        SezioniAcciaio(30, 10) = 311.5
        SezioniAcciaio(30, 11) = 354.0
        SezioniAcciaio(30, 12) = 6.78
        SezioniAcciaio(30, 13) = 889.2
        SezioniAcciaio(30, 14) = 111.2
        SezioniAcciaio(30, 15) = 170.0
        ' iz check: sqrt(889.2 / 54.25) = sqrt(16.39) = 4.05.
        SezioniAcciaio(30, 16) = 4.05
        SezioniAcciaio(30, 17) = 31.24
        SezioniAcciaio(30, 18) = 47940

        'HE 180 B
        SezioniAcciaio(31, 0) = "HE 180 B"
        ' Weight check: 65.25 x 0.785 = 51.22, stored as 51.2.
        SezioniAcciaio(31, 1) = 51.2
        SezioniAcciaio(31, 2) = 180
        SezioniAcciaio(31, 3) = 180
        SezioniAcciaio(31, 4) = 8.5
        SezioniAcciaio(31, 5) = 14
        SezioniAcciaio(31, 6) = 15
        SezioniAcciaio(31, 7) = 0.0
        SezioniAcciaio(31, 8) = 65.25
        SezioniAcciaio(31, 9) = 3831
        ' Modulus check: 3831 / 9 = 425.7.
        SezioniAcciaio(31, 10) = 425.7
        SezioniAcciaio(31, 11) = 481.4
        ' iy check: sqrt(3831 / 65.25) = sqrt(58.71) = 7.66.
        SezioniAcciaio(31, 12) = 7.66
        SezioniAcciaio(31, 13) = 1363
        SezioniAcciaio(31, 14) = 151.4
        SezioniAcciaio(31, 15) = 231.0
        SezioniAcciaio(31, 16) = 4.57
        SezioniAcciaio(31, 17) = 42.16
        SezioniAcciaio(31, 18) = 93750

        'HE 200 B
        SezioniAcciaio(32, 0) = "HE 200 B"
        SezioniAcciaio(32, 1) = 61.3
        SezioniAcciaio(32, 2) = 200
        ' Modulus check: 5696 / (20 / 2) = 569.6, exactly the stored value.
        SezioniAcciaio(32, 3) = 200
        SezioniAcciaio(32, 4) = 9
        SezioniAcciaio(32, 5) = 15
        SezioniAcciaio(32, 6) = 18
        SezioniAcciaio(32, 7) = 0.0
        SezioniAcciaio(32, 8) = 78.08
        SezioniAcciaio(32, 9) = 5696
        SezioniAcciaio(32, 10) = 569.6
        ' Strong-axis shape factor 642.5 / 569.6 = 1.128.
        SezioniAcciaio(32, 11) = 642.5
        SezioniAcciaio(32, 12) = 8.54
        ' Wz check: 2003 / 10 = 200.3, exactly the stored value.
        SezioniAcciaio(32, 13) = 2003
        SezioniAcciaio(32, 14) = 200.3
        SezioniAcciaio(32, 15) = 305.8
        SezioniAcciaio(32, 16) = 5.07
        SezioniAcciaio(32, 17) = 59.28
        SezioniAcciaio(32, 18) = 171100

        'HE 220 B
        SezioniAcciaio(33, 0) = "HE 220 B"
        ' Weight check: 91.04 x 0.785 = 71.47, stored as 71.5.
        SezioniAcciaio(33, 1) = 71.5
        SezioniAcciaio(33, 2) = 220
        SezioniAcciaio(33, 3) = 220
        SezioniAcciaio(33, 4) = 9.5
        SezioniAcciaio(33, 5) = 16
        SezioniAcciaio(33, 6) = 18
        SezioniAcciaio(33, 7) = 0.0
        SezioniAcciaio(33, 8) = 91.04
        SezioniAcciaio(33, 9) = 8091
        ' Modulus check: 8091 / 11 = 735.5.
        SezioniAcciaio(33, 10) = 735.5
        SezioniAcciaio(33, 11) = 827
        SezioniAcciaio(33, 12) = 9.43
        SezioniAcciaio(33, 13) = 2843
        ' Wz check: 2843 / 11 = 258.45, stored as 258.5.
        SezioniAcciaio(33, 14) = 258.5
        SezioniAcciaio(33, 15) = 393.9
        SezioniAcciaio(33, 16) = 5.59
        SezioniAcciaio(33, 17) = 76.57
        SezioniAcciaio(33, 18) = 295400

        'HE 240 B
        SezioniAcciaio(34, 0) = "HE 240 B"
        ' Weight check: 106.0 x 0.785 = 83.21, stored as 83.2.
        SezioniAcciaio(34, 1) = 83.2
        SezioniAcciaio(34, 2) = 240
        SezioniAcciaio(34, 3) = 240
        SezioniAcciaio(34, 4) = 10
        SezioniAcciaio(34, 5) = 17
        SezioniAcciaio(34, 6) = 21
        SezioniAcciaio(34, 7) = 0.0
        SezioniAcciaio(34, 8) = 106.0
        SezioniAcciaio(34, 9) = 11260
        ' Modulus check: 11260 / 12 = 938.3.
        SezioniAcciaio(34, 10) = 938.3
        SezioniAcciaio(34, 11) = 1053
        ' iy check: sqrt(11260 / 106.0) = sqrt(106.2) = 10.31.
        SezioniAcciaio(34, 12) = 10.31
        SezioniAcciaio(34, 13) = 3923
        SezioniAcciaio(34, 14) = 326.9
        SezioniAcciaio(34, 15) = 498.4
        SezioniAcciaio(34, 16) = 6.08
        SezioniAcciaio(34, 17) = 102.7
        SezioniAcciaio(34, 18) = 486900

        'HE 260 B
        SezioniAcciaio(35, 0) = "HE 260 B"
        ' Weight check: 118.4 x 0.785 = 92.94, stored as the whole number 93.
        SezioniAcciaio(35, 1) = 93
        SezioniAcciaio(35, 2) = 260
        SezioniAcciaio(35, 3) = 260
        SezioniAcciaio(35, 4) = 10
        SezioniAcciaio(35, 5) = 17.5
        SezioniAcciaio(35, 6) = 24
        SezioniAcciaio(35, 7) = 0.0
        SezioniAcciaio(35, 8) = 118.4
        SezioniAcciaio(35, 9) = 14920
        ' Modulus check: 14920 / 13 = 1147.7, stored as 1148.
        SezioniAcciaio(35, 10) = 1148
        SezioniAcciaio(35, 11) = 1283
        SezioniAcciaio(35, 12) = 11.22
        SezioniAcciaio(35, 13) = 5135
        SezioniAcciaio(35, 14) = 395
        SezioniAcciaio(35, 15) = 602.2
        SezioniAcciaio(35, 16) = 6.58
        SezioniAcciaio(35, 17) = 123.8
        SezioniAcciaio(35, 18) = 753700

        'HE 280 B
        SezioniAcciaio(36, 0) = "HE 280 B"
        ' Weight check: 131.4 x 0.785 = 103.1, stored as 103.
        SezioniAcciaio(36, 1) = 103
        SezioniAcciaio(36, 2) = 280
        SezioniAcciaio(36, 3) = 280
        SezioniAcciaio(36, 4) = 10.5
        SezioniAcciaio(36, 5) = 18
        SezioniAcciaio(36, 6) = 24
        SezioniAcciaio(36, 7) = 0.0
        SezioniAcciaio(36, 8) = 131.4
        SezioniAcciaio(36, 9) = 19270
        ' Modulus check: 19270 / 14 = 1376.4, stored as 1376.
        SezioniAcciaio(36, 10) = 1376
        SezioniAcciaio(36, 11) = 1534
        ' iy check: sqrt(19270 / 131.4) = sqrt(146.7) = 12.11.
        SezioniAcciaio(36, 12) = 12.11
        SezioniAcciaio(36, 13) = 6595
        SezioniAcciaio(36, 14) = 471
        SezioniAcciaio(36, 15) = 717.6
        SezioniAcciaio(36, 16) = 7.09
        SezioniAcciaio(36, 17) = 143.7
        SezioniAcciaio(36, 18) = 1130000

        'HE 300 B
        SezioniAcciaio(37, 0) = "HE 300 B"
        SezioniAcciaio(37, 1) = 117
        ' Modulus check: 25170 / 15 = 1678.
        SezioniAcciaio(37, 2) = 300
        SezioniAcciaio(37, 3) = 300
        SezioniAcciaio(37, 4) = 11
        SezioniAcciaio(37, 5) = 19
        SezioniAcciaio(37, 6) = 27
        SezioniAcciaio(37, 7) = 0.0
        ' Weight check: 149.1 x 0.785 = 117.04, stored as 117 above.
        SezioniAcciaio(37, 8) = 149.1
        SezioniAcciaio(37, 9) = 25170
        SezioniAcciaio(37, 10) = 1678
        SezioniAcciaio(37, 11) = 1869
        SezioniAcciaio(37, 12) = 12.99
        SezioniAcciaio(37, 13) = 8563
        ' Wz check: 8563 / 15 = 570.9.
        SezioniAcciaio(37, 14) = 570.9
        SezioniAcciaio(37, 15) = 870.1
        SezioniAcciaio(37, 16) = 7.58
        SezioniAcciaio(37, 17) = 185
        SezioniAcciaio(37, 18) = 1688000

        'HE 320 B
        SezioniAcciaio(38, 0) = "HE 320 B"
        ' From HE 320 B on, b is fixed at 300 mm while h keeps the number in the name, so these
        ' sections are deeper than they are wide. Weight check: 161.3 x 0.785 = 126.6, stored as
        ' 127.
        SezioniAcciaio(38, 1) = 127
        SezioniAcciaio(38, 2) = 320
        SezioniAcciaio(38, 3) = 300
        SezioniAcciaio(38, 4) = 11.5
        SezioniAcciaio(38, 5) = 20.5
        SezioniAcciaio(38, 6) = 27
        SezioniAcciaio(38, 7) = 0.0
        SezioniAcciaio(38, 8) = 161.3
        SezioniAcciaio(38, 9) = 30820
        ' Modulus check: 30820 / 16 = 1926.25, stored as 1926.
        SezioniAcciaio(38, 10) = 1926
        SezioniAcciaio(38, 11) = 2149
        SezioniAcciaio(38, 12) = 13.82
        SezioniAcciaio(38, 13) = 9239
        SezioniAcciaio(38, 14) = 615.9
        SezioniAcciaio(38, 15) = 939.1
        SezioniAcciaio(38, 16) = 7.57
        SezioniAcciaio(38, 17) = 225.1
        SezioniAcciaio(38, 18) = 2069000

        'HE 340 B
        SezioniAcciaio(39, 0) = "HE 340 B"
        ' Weight check: 170.9 x 0.785 = 134.2, stored as 134.
        SezioniAcciaio(39, 1) = 134
        SezioniAcciaio(39, 2) = 340
        SezioniAcciaio(39, 3) = 300
        SezioniAcciaio(39, 4) = 12
        SezioniAcciaio(39, 5) = 21.5
        SezioniAcciaio(39, 6) = 27
        SezioniAcciaio(39, 7) = 0.0
        SezioniAcciaio(39, 8) = 170.9
        SezioniAcciaio(39, 9) = 36660
        ' Modulus check: 36660 / 17 = 2156.5, stored as 2156.
        SezioniAcciaio(39, 10) = 2156
        SezioniAcciaio(39, 11) = 2408
        SezioniAcciaio(39, 12) = 14.65
        SezioniAcciaio(39, 13) = 9690
        SezioniAcciaio(39, 14) = 646
        SezioniAcciaio(39, 15) = 985.7
        SezioniAcciaio(39, 16) = 7.53
        SezioniAcciaio(39, 17) = 257.2
        SezioniAcciaio(39, 18) = 2454000

        'HE 360 B
        SezioniAcciaio(40, 0) = "HE 360 B"
        ' Weight check: 180.6 x 0.785 = 141.8, stored as 142.
        SezioniAcciaio(40, 1) = 142
        SezioniAcciaio(40, 2) = 360
        SezioniAcciaio(40, 3) = 300
        SezioniAcciaio(40, 4) = 12.5
        SezioniAcciaio(40, 5) = 22.5
        SezioniAcciaio(40, 6) = 27
        SezioniAcciaio(40, 7) = 0.0
        SezioniAcciaio(40, 8) = 180.6
        SezioniAcciaio(40, 9) = 43190
        ' Modulus check: 43190 / 18 = 2399.4, stored as 2400.
        SezioniAcciaio(40, 10) = 2400
        SezioniAcciaio(40, 11) = 2683
        ' iy check: sqrt(43190 / 180.6) = sqrt(239.2) = 15.46.
        SezioniAcciaio(40, 12) = 15.46
        SezioniAcciaio(40, 13) = 10140
        SezioniAcciaio(40, 14) = 676.1
        SezioniAcciaio(40, 15) = 1032
        SezioniAcciaio(40, 16) = 7.49
        SezioniAcciaio(40, 17) = 292.5
        SezioniAcciaio(40, 18) = 2883000

        'HE 400 B
        SezioniAcciaio(41, 0) = "HE 400 B"
        ' Weight check: 197.8 x 0.785 = 155.3, stored as 155.0.
        SezioniAcciaio(41, 1) = 155.0
        SezioniAcciaio(41, 2) = 400.0
        SezioniAcciaio(41, 3) = 300.0
        SezioniAcciaio(41, 4) = 13.5
        SezioniAcciaio(41, 5) = 24.0
        SezioniAcciaio(41, 6) = 27.0
        SezioniAcciaio(41, 7) = 0.0
        SezioniAcciaio(41, 8) = 197.8
        SezioniAcciaio(41, 9) = 57680
        ' Modulus check: 57680 / 20 = 2884, exactly the stored value.
        SezioniAcciaio(41, 10) = 2884
        SezioniAcciaio(41, 11) = 3232
        SezioniAcciaio(41, 12) = 17.08
        SezioniAcciaio(41, 13) = 10820
        SezioniAcciaio(41, 14) = 721.3
        SezioniAcciaio(41, 15) = 1104
        SezioniAcciaio(41, 16) = 7.4
        SezioniAcciaio(41, 17) = 355.7
        SezioniAcciaio(41, 18) = 3817000

        'HE 450 B
        SezioniAcciaio(42, 0) = "HE 450 B"
        ' Weight check: 218 x 0.785 = 171.1, stored as 171.
        SezioniAcciaio(42, 1) = 171
        SezioniAcciaio(42, 2) = 450
        SezioniAcciaio(42, 3) = 300
        SezioniAcciaio(42, 4) = 14
        SezioniAcciaio(42, 5) = 26
        SezioniAcciaio(42, 6) = 27
        SezioniAcciaio(42, 7) = 0.0
        SezioniAcciaio(42, 8) = 218
        SezioniAcciaio(42, 9) = 79890
        ' Modulus check: 79890 / 22.5 = 3550.7, stored as 3551.
        SezioniAcciaio(42, 10) = 3551
        SezioniAcciaio(42, 11) = 3982
        SezioniAcciaio(42, 12) = 19.14
        SezioniAcciaio(42, 13) = 11720
        SezioniAcciaio(42, 14) = 781.4
        SezioniAcciaio(42, 15) = 1198
        SezioniAcciaio(42, 16) = 7.33
        SezioniAcciaio(42, 17) = 440.5
        SezioniAcciaio(42, 18) = 5258000

        'HE 500 B
        SezioniAcciaio(43, 0) = "HE 500 B"
        ' Weight check: 238.6 x 0.785 = 187.3, stored as 187.
        SezioniAcciaio(43, 1) = 187
        SezioniAcciaio(43, 2) = 500
        SezioniAcciaio(43, 3) = 300
        SezioniAcciaio(43, 4) = 14.5
        SezioniAcciaio(43, 5) = 28
        SezioniAcciaio(43, 6) = 27
        SezioniAcciaio(43, 7) = 0.0
        SezioniAcciaio(43, 8) = 238.6
        SezioniAcciaio(43, 9) = 107200
        ' Modulus check: 107200 / 25 = 4288 against 4287.
        SezioniAcciaio(43, 10) = 4287
        SezioniAcciaio(43, 11) = 4815
        ' iy check: sqrt(107200 / 238.6) = sqrt(449.3) = 21.20 against 21.19.
        SezioniAcciaio(43, 12) = 21.19
        SezioniAcciaio(43, 13) = 12620
        SezioniAcciaio(43, 14) = 841.6
        SezioniAcciaio(43, 15) = 1292
        SezioniAcciaio(43, 16) = 7.27
        SezioniAcciaio(43, 17) = 538.4
        SezioniAcciaio(43, 18) = 7018000

        'HE 550 B
        SezioniAcciaio(44, 0) = "HE 550 B"
        ' Weight check: 254.1 x 0.785 = 199.5, stored as 199.
        SezioniAcciaio(44, 1) = 199
        SezioniAcciaio(44, 2) = 550
        SezioniAcciaio(44, 3) = 300
        SezioniAcciaio(44, 4) = 15
        SezioniAcciaio(44, 5) = 29
        SezioniAcciaio(44, 6) = 27
        SezioniAcciaio(44, 7) = 0.0
        SezioniAcciaio(44, 8) = 254.1
        SezioniAcciaio(44, 9) = 136700
        ' Modulus check: 136700 / 27.5 = 4970.9, stored as 4971.
        SezioniAcciaio(44, 10) = 4971
        SezioniAcciaio(44, 11) = 5591
        SezioniAcciaio(44, 12) = 23.2
        SezioniAcciaio(44, 13) = 13080
        SezioniAcciaio(44, 14) = 871.8
        SezioniAcciaio(44, 15) = 1341
        SezioniAcciaio(44, 16) = 7.17
        SezioniAcciaio(44, 17) = 600.3
        SezioniAcciaio(44, 18) = 8856000

        'HE 600 B
        SezioniAcciaio(45, 0) = "HE 600 B"
        ' Weight check: 270 x 0.785 = 211.95, stored as 212.
        SezioniAcciaio(45, 1) = 212
        SezioniAcciaio(45, 2) = 600
        SezioniAcciaio(45, 3) = 300
        SezioniAcciaio(45, 4) = 15.5
        SezioniAcciaio(45, 5) = 30
        SezioniAcciaio(45, 6) = 27
        SezioniAcciaio(45, 7) = 0.0
        SezioniAcciaio(45, 8) = 270
        SezioniAcciaio(45, 9) = 171000
        ' Modulus check: 171000 / 30 = 5700 against 5701.
        SezioniAcciaio(45, 10) = 5701
        SezioniAcciaio(45, 11) = 6425
        SezioniAcciaio(45, 12) = 25.17
        SezioniAcciaio(45, 13) = 13530
        SezioniAcciaio(45, 14) = 902
        SezioniAcciaio(45, 15) = 1391
        SezioniAcciaio(45, 16) = 7.08
        SezioniAcciaio(45, 17) = 667.2
        SezioniAcciaio(45, 18) = 10970000

        'HE 650 B
        SezioniAcciaio(46, 0) = "HE 650 B"
        ' Weight check: 286.3 x 0.785 = 224.7, stored as 225.
        SezioniAcciaio(46, 1) = 225
        SezioniAcciaio(46, 2) = 650
        SezioniAcciaio(46, 3) = 300
        SezioniAcciaio(46, 4) = 16
        SezioniAcciaio(46, 5) = 31
        SezioniAcciaio(46, 6) = 27
        SezioniAcciaio(46, 7) = 0.0
        SezioniAcciaio(46, 8) = 286.3
        SezioniAcciaio(46, 9) = 210600
        ' Modulus check: 210600 / 32.5 = 6480, exactly the stored value.
        SezioniAcciaio(46, 10) = 6480
        SezioniAcciaio(46, 11) = 7320
        SezioniAcciaio(46, 12) = 27.12
        SezioniAcciaio(46, 13) = 13980
        SezioniAcciaio(46, 14) = 932.3
        SezioniAcciaio(46, 15) = 1441
        SezioniAcciaio(46, 16) = 6.99
        SezioniAcciaio(46, 17) = 739.2
        SezioniAcciaio(46, 18) = 13360000

        'HE 700 B
        SezioniAcciaio(47, 0) = "HE 700 B"
        ' Weight check: 306.4 x 0.785 = 240.5, stored as 241.
        SezioniAcciaio(47, 1) = 241
        SezioniAcciaio(47, 2) = 700
        SezioniAcciaio(47, 3) = 300
        SezioniAcciaio(47, 4) = 17
        SezioniAcciaio(47, 5) = 32
        SezioniAcciaio(47, 6) = 27
        SezioniAcciaio(47, 7) = 0.0
        SezioniAcciaio(47, 8) = 306.4
        SezioniAcciaio(47, 9) = 256900
        ' Modulus check: 256900 / 35 = 7340, exactly the stored value.
        SezioniAcciaio(47, 10) = 7340
        SezioniAcciaio(47, 11) = 8327
        ' iy check: sqrt(256900 / 306.4) = sqrt(838.4) = 28.96.
        SezioniAcciaio(47, 12) = 28.96
        SezioniAcciaio(47, 13) = 14440
        SezioniAcciaio(47, 14) = 962.7
        SezioniAcciaio(47, 15) = 1495
        SezioniAcciaio(47, 16) = 6.87
        SezioniAcciaio(47, 17) = 830.9
        SezioniAcciaio(47, 18) = 16060000

        'HE 800 B
        SezioniAcciaio(48, 0) = "HE 800 B"
        ' Weight check: 334.2 x 0.785 = 262.3, stored as 262.
        SezioniAcciaio(48, 1) = 262
        SezioniAcciaio(48, 2) = 800
        SezioniAcciaio(48, 3) = 300
        SezioniAcciaio(48, 4) = 17.5
        SezioniAcciaio(48, 5) = 33
        SezioniAcciaio(48, 6) = 30
        SezioniAcciaio(48, 7) = 0.0
        SezioniAcciaio(48, 8) = 334.2
        SezioniAcciaio(48, 9) = 359100
        ' Modulus check: 359100 / 40 = 8977.5, stored as 8977.
        SezioniAcciaio(48, 10) = 8977
        SezioniAcciaio(48, 11) = 10230
        SezioniAcciaio(48, 12) = 32.78
        SezioniAcciaio(48, 13) = 14900
        SezioniAcciaio(48, 14) = 993.6
        SezioniAcciaio(48, 15) = 1553
        SezioniAcciaio(48, 16) = 6.68
        SezioniAcciaio(48, 17) = 946.0
        SezioniAcciaio(48, 18) = 21840000

        'HE 900 B
        SezioniAcciaio(49, 0) = "HE 900 B"
        ' Weight check: 371.3 x 0.785 = 291.5, stored as 291.
        SezioniAcciaio(49, 1) = 291
        SezioniAcciaio(49, 2) = 900
        SezioniAcciaio(49, 3) = 300
        SezioniAcciaio(49, 4) = 18.5
        SezioniAcciaio(49, 5) = 35
        SezioniAcciaio(49, 6) = 30
        SezioniAcciaio(49, 7) = 0.0
        SezioniAcciaio(49, 8) = 371.3
        SezioniAcciaio(49, 9) = 494100
        ' Modulus check: 494100 / 45 = 10980, exactly the stored value.
        SezioniAcciaio(49, 10) = 10980
        SezioniAcciaio(49, 11) = 12580
        ' iy check: sqrt(494100 / 371.3) = sqrt(1330.7) = 36.48.
        SezioniAcciaio(49, 12) = 36.48
        SezioniAcciaio(49, 13) = 15820
        SezioniAcciaio(49, 14) = 1054
        SezioniAcciaio(49, 15) = 1658
        SezioniAcciaio(49, 16) = 6.53
        SezioniAcciaio(49, 17) = 1137
        SezioniAcciaio(49, 18) = 29460000

        ' Row 50 opens the HE M block and is kept out of the list by the same "designation" test.
        SezioniAcciaio(50, 0) = "designation"
        SezioniAcciaio(50, 1) = "g (Kg/m)"
        SezioniAcciaio(50, 2) = "h (mm)"
        SezioniAcciaio(50, 3) = "b (mm)"
        SezioniAcciaio(50, 4) = "tw (mm)"
        SezioniAcciaio(50, 5) = "tf (mm)"
        SezioniAcciaio(50, 6) = "r1 (mm)"
        SezioniAcciaio(50, 7) = "r2 (mm)"
        SezioniAcciaio(50, 8) = "A (cm2)"
        SezioniAcciaio(50, 9) = "Iy (cm4)"
        SezioniAcciaio(50, 10) = "Wy (cm3)"
        SezioniAcciaio(50, 11) = "Wpl,y (cm3)"
        SezioniAcciaio(50, 12) = "iy (cm)"
        SezioniAcciaio(50, 13) = "Iz (cm4)"
        SezioniAcciaio(50, 14) = "Wz (cm3)"
        SezioniAcciaio(50, 15) = "Wpl,z (cm3)"
        SezioniAcciaio(50, 16) = "iz (cm)"
        SezioniAcciaio(50, 17) = "IT (cm4)"
        SezioniAcciaio(50, 18) = "Iw (cm6)"

        'HE 100 M
        SezioniAcciaio(51, 0) = "HE 100 M"
        SezioniAcciaio(51, 1) = 41.8
        ' HE M sections are deeper and wider than their names suggest. HE 100 M is 120 mm by 106
        ' mm.
        SezioniAcciaio(51, 2) = 120
        SezioniAcciaio(51, 3) = 106
        SezioniAcciaio(51, 4) = 12
        SezioniAcciaio(51, 5) = 20
        SezioniAcciaio(51, 6) = 12
        SezioniAcciaio(51, 7) = 0.0
        ' Weight check: 53.24 x 0.785 = 41.79, stored as 41.8.
        SezioniAcciaio(51, 8) = 53.24
        SezioniAcciaio(51, 9) = 1143
        ' Modulus check: 1143 / (12 / 2) = 190.5 against the stored 190.4.
        SezioniAcciaio(51, 10) = 190.4
        SezioniAcciaio(51, 11) = 235.8
        ' iy check: sqrt(1143 / 53.24) = sqrt(21.47) = 4.63.
        SezioniAcciaio(51, 12) = 4.63
        SezioniAcciaio(51, 13) = 399.2
        ' Wz check: 399.2 / (10.6 / 2) = 75.32 against 75.31.
        SezioniAcciaio(51, 14) = 75.31
        SezioniAcciaio(51, 15) = 116.3
        SezioniAcciaio(51, 16) = 2.74
        SezioniAcciaio(51, 17) = 68.21
        SezioniAcciaio(51, 18) = 9930

        'HE 1000 M
        SezioniAcciaio(52, 0) = "HE 1000 M"
        ' Weight check: 444.2 x 0.785 = 348.7, stored as 349.0.
        SezioniAcciaio(52, 1) = 349.0
        ' As with HE 100 M, the depth exceeds the name at 1008 mm, and b is 302 rather than 300.
        SezioniAcciaio(52, 2) = 1008.0
        SezioniAcciaio(52, 3) = 302.0
        SezioniAcciaio(52, 4) = 21.0
        SezioniAcciaio(52, 5) = 40.0
        SezioniAcciaio(52, 6) = 30.0
        SezioniAcciaio(52, 7) = 0.0
        SezioniAcciaio(52, 8) = 444.2
        SezioniAcciaio(52, 9) = 722300
        ' Modulus check: 722300 / 50.4 = 14331, stored as 14330.
        SezioniAcciaio(52, 10) = 14330
        SezioniAcciaio(52, 11) = 16570
        SezioniAcciaio(52, 12) = 40.32
        SezioniAcciaio(52, 13) = 18460
        ' Wz check: 18460 / 15.1 = 1222.5, stored as 1222.
        SezioniAcciaio(52, 14) = 1222
        SezioniAcciaio(52, 15) = 1940
        SezioniAcciaio(52, 16) = 6.45
        SezioniAcciaio(52, 17) = 1701
        SezioniAcciaio(52, 18) = 43020000

        'HE 120 M
        SezioniAcciaio(53, 0) = "HE 120 M"
        ' Weight check: 66.41 x 0.785 = 52.13, stored as 52.1.
        SezioniAcciaio(53, 1) = 52.1
        ' From HE 100 M through HE 220 M each row is 20 mm deeper and 6 mm wider than its name,
        ' 140 by 126 here; from HE 240 M on that offset changes.
        SezioniAcciaio(53, 2) = 140
        SezioniAcciaio(53, 3) = 126
        SezioniAcciaio(53, 4) = 12.5
        SezioniAcciaio(53, 5) = 21
        SezioniAcciaio(53, 6) = 12
        SezioniAcciaio(53, 7) = 0.0
        SezioniAcciaio(53, 8) = 66.41
        SezioniAcciaio(53, 9) = 2018
        ' Modulus check: 2018 / 7 = 288.3 against 288.2.
        SezioniAcciaio(53, 10) = 288.2
        SezioniAcciaio(53, 11) = 350.6
        SezioniAcciaio(53, 12) = 5.51
        SezioniAcciaio(53, 13) = 702.8
        ' Wz check: 702.8 / 6.3 = 111.56, stored as 111.6.
        SezioniAcciaio(53, 14) = 111.6
        SezioniAcciaio(53, 15) = 171.6
        SezioniAcciaio(53, 16) = 3.25
        SezioniAcciaio(53, 17) = 91.66
        SezioniAcciaio(53, 18) = 24790

        'HE 140 M
        SezioniAcciaio(54, 0) = "HE 140 M"
        ' Weight check: 80.56 x 0.785 = 63.24, stored as 63.2.
        SezioniAcciaio(54, 1) = 63.2
        SezioniAcciaio(54, 2) = 160
        SezioniAcciaio(54, 3) = 146
        SezioniAcciaio(54, 4) = 13.0
        SezioniAcciaio(54, 5) = 22
        SezioniAcciaio(54, 6) = 12
        SezioniAcciaio(54, 7) = 0.0
        SezioniAcciaio(54, 8) = 80.56
        SezioniAcciaio(54, 9) = 3291
        ' Modulus check: 3291 / 8 = 411.4.
        SezioniAcciaio(54, 10) = 411.4
        SezioniAcciaio(54, 11) = 493.8
        SezioniAcciaio(54, 12) = 6.39
        SezioniAcciaio(54, 13) = 1144.0
        ' Wz check: 1144.0 / 7.3 = 156.7 against 156.8.
        SezioniAcciaio(54, 14) = 156.8
        SezioniAcciaio(54, 15) = 240.5
        SezioniAcciaio(54, 16) = 3.77
        SezioniAcciaio(54, 17) = 120.0
        SezioniAcciaio(54, 18) = 54330

        'HE 160 M
        SezioniAcciaio(55, 0) = "HE 160 M"
        ' Weight check: 97.05 x 0.785 = 76.18, stored as 76.2.
        SezioniAcciaio(55, 1) = 76.2
        SezioniAcciaio(55, 2) = 180
        SezioniAcciaio(55, 3) = 166
        SezioniAcciaio(55, 4) = 14
        SezioniAcciaio(55, 5) = 23
        SezioniAcciaio(55, 6) = 15
        SezioniAcciaio(55, 7) = 0.0
        SezioniAcciaio(55, 8) = 97.05
        SezioniAcciaio(55, 9) = 5098
        ' Modulus check: 5098 / 9 = 566.4 against 566.5.
        SezioniAcciaio(55, 10) = 566.5
        SezioniAcciaio(55, 11) = 674.6
        SezioniAcciaio(55, 12) = 7.25
        SezioniAcciaio(55, 13) = 1759.0
        SezioniAcciaio(55, 14) = 211.9
        SezioniAcciaio(55, 15) = 325.5
        SezioniAcciaio(55, 16) = 4.26
        SezioniAcciaio(55, 17) = 162.4
        SezioniAcciaio(55, 18) = 108100

        'HE 180 M
        SezioniAcciaio(56, 0) = "HE 180 M"
        ' Weight check: 113.3 x 0.785 = 88.94, stored as 88.9.
        SezioniAcciaio(56, 1) = 88.9
        SezioniAcciaio(56, 2) = 200
        SezioniAcciaio(56, 3) = 186
        SezioniAcciaio(56, 4) = 14.5
        SezioniAcciaio(56, 5) = 24
        SezioniAcciaio(56, 6) = 15
        SezioniAcciaio(56, 7) = 0.0
        SezioniAcciaio(56, 8) = 113.3
        SezioniAcciaio(56, 9) = 7483
        ' Modulus check: 7483 / 10 = 748.3, exactly the stored value.
        SezioniAcciaio(56, 10) = 748.3
        SezioniAcciaio(56, 11) = 883.4
        SezioniAcciaio(56, 12) = 8.13
        SezioniAcciaio(56, 13) = 2580.0
        ' Wz check: 2580.0 / 9.3 = 277.4.
        SezioniAcciaio(56, 14) = 277.4
        SezioniAcciaio(56, 15) = 425.2
        SezioniAcciaio(56, 16) = 4.77
        SezioniAcciaio(56, 17) = 203.3
        SezioniAcciaio(56, 18) = 199300

        'HE 200 M
        SezioniAcciaio(57, 0) = "HE 200 M"
        ' Weight check: 131.3 x 0.785 = 103.1, stored as 103.
        SezioniAcciaio(57, 1) = 103
        SezioniAcciaio(57, 2) = 220
        SezioniAcciaio(57, 3) = 206
        SezioniAcciaio(57, 4) = 15
        SezioniAcciaio(57, 5) = 25
        SezioniAcciaio(57, 6) = 18.0
        SezioniAcciaio(57, 7) = 0.0
        SezioniAcciaio(57, 8) = 131.3
        SezioniAcciaio(57, 9) = 10640
        ' Modulus check: 10640 / 11 = 967.3 against 967.4.
        SezioniAcciaio(57, 10) = 967.4
        SezioniAcciaio(57, 11) = 1135
        ' iy check: sqrt(10640 / 131.3) = sqrt(81.04) = 9.00; the written trailing zeros do not
        ' change the stored number.
        SezioniAcciaio(57, 12) = 9.00
        SezioniAcciaio(57, 13) = 3651
        SezioniAcciaio(57, 14) = 354.5
        SezioniAcciaio(57, 15) = 543.2
        SezioniAcciaio(57, 16) = 5.27
        SezioniAcciaio(57, 17) = 259.4
        SezioniAcciaio(57, 18) = 346300

        'HE 220 M
        SezioniAcciaio(58, 0) = "HE 220 M"
        ' Weight check: 149.4 x 0.785 = 117.3, stored as 117.
        SezioniAcciaio(58, 1) = 117
        SezioniAcciaio(58, 2) = 240
        SezioniAcciaio(58, 3) = 226
        SezioniAcciaio(58, 4) = 15.5
        SezioniAcciaio(58, 5) = 26.0
        SezioniAcciaio(58, 6) = 18.0
        SezioniAcciaio(58, 7) = 0.0
        SezioniAcciaio(58, 8) = 149.4
        SezioniAcciaio(58, 9) = 14600
        ' Modulus check: 14600 / 12 = 1216.7, stored as 1217.
        SezioniAcciaio(58, 10) = 1217
        SezioniAcciaio(58, 11) = 1419
        SezioniAcciaio(58, 12) = 9.89
        SezioniAcciaio(58, 13) = 5012
        SezioniAcciaio(58, 14) = 443.5
        SezioniAcciaio(58, 15) = 678.6
        SezioniAcciaio(58, 16) = 5.79
        SezioniAcciaio(58, 17) = 315.3
        SezioniAcciaio(58, 18) = 572700

        'HE 240 M
        SezioniAcciaio(59, 0) = "HE 240 M"
        ' Weight check: 199.6 x 0.785 = 156.7, stored as 157. The step from 117 for HE 220 M comes
        ' from tw 18 and tf 32, against 15.5 and 26 there.
        SezioniAcciaio(59, 1) = 157
        SezioniAcciaio(59, 2) = 270
        SezioniAcciaio(59, 3) = 248
        SezioniAcciaio(59, 4) = 18
        SezioniAcciaio(59, 5) = 32
        SezioniAcciaio(59, 6) = 21.0
        SezioniAcciaio(59, 7) = 0.0
        SezioniAcciaio(59, 8) = 199.6
        SezioniAcciaio(59, 9) = 24290
        ' Modulus check: 24290 / 13.5 = 1799.3, stored as 1799.
        SezioniAcciaio(59, 10) = 1799
        SezioniAcciaio(59, 11) = 2117
        SezioniAcciaio(59, 12) = 11.03
        SezioniAcciaio(59, 13) = 8153
        ' Wz check with b = 24.8 cm: 8153 / 12.4 = 657.5.
        SezioniAcciaio(59, 14) = 657.5
        SezioniAcciaio(59, 15) = 1006
        SezioniAcciaio(59, 16) = 6.39
        SezioniAcciaio(59, 17) = 627.9
        SezioniAcciaio(59, 18) = 1152000


        'HE 260 M
        SezioniAcciaio(60, 0) = "HE 260 M"
        ' Weight check: 219.6 x 0.785 = 172.4, stored as 172.
        SezioniAcciaio(60, 1) = 172
        SezioniAcciaio(60, 2) = 290
        SezioniAcciaio(60, 3) = 268
        SezioniAcciaio(60, 4) = 18
        SezioniAcciaio(60, 5) = 32.5
        SezioniAcciaio(60, 6) = 24.0
        SezioniAcciaio(60, 7) = 0.0
        SezioniAcciaio(60, 8) = 219.6
        SezioniAcciaio(60, 9) = 31310
        ' Modulus check: 31310 / 14.5 = 2159.3, stored as 2159.
        SezioniAcciaio(60, 10) = 2159
        SezioniAcciaio(60, 11) = 2524
        SezioniAcciaio(60, 12) = 11.94
        SezioniAcciaio(60, 13) = 10450
        SezioniAcciaio(60, 14) = 779.7
        SezioniAcciaio(60, 15) = 1192
        SezioniAcciaio(60, 16) = 6.9
        SezioniAcciaio(60, 17) = 719
        SezioniAcciaio(60, 18) = 1728000

        'HE 280 M
        SezioniAcciaio(61, 0) = "HE 280 M"
        ' Weight check: 240.2 x 0.785 = 188.6, stored as 189.
        SezioniAcciaio(61, 1) = 189
        SezioniAcciaio(61, 2) = 310
        SezioniAcciaio(61, 3) = 288
        SezioniAcciaio(61, 4) = 18.5
        SezioniAcciaio(61, 5) = 33
        SezioniAcciaio(61, 6) = 24.0
        SezioniAcciaio(61, 7) = 0.0
        SezioniAcciaio(61, 8) = 240.2
        SezioniAcciaio(61, 9) = 39550
        ' Modulus check: 39550 / 15.5 = 2551.6, stored as 2551.
        SezioniAcciaio(61, 10) = 2551
        SezioniAcciaio(61, 11) = 2966
        ' iy check: sqrt(39550 / 240.2) = sqrt(164.7) = 12.83.
        SezioniAcciaio(61, 12) = 12.83
        SezioniAcciaio(61, 13) = 13160
        SezioniAcciaio(61, 14) = 914.1
        SezioniAcciaio(61, 15) = 1397
        SezioniAcciaio(61, 16) = 7.4
        SezioniAcciaio(61, 17) = 807.3
        SezioniAcciaio(61, 18) = 2520000

        'HE 300 M
        SezioniAcciaio(62, 0) = "HE 300 M"
        ' Weight check: 303.1 x 0.785 = 237.9, stored as 238.
        SezioniAcciaio(62, 1) = 238
        SezioniAcciaio(62, 2) = 340
        SezioniAcciaio(62, 3) = 310
        SezioniAcciaio(62, 4) = 21.0
        SezioniAcciaio(62, 5) = 39.0
        SezioniAcciaio(62, 6) = 27.0
        SezioniAcciaio(62, 7) = 0.0
        SezioniAcciaio(62, 8) = 303.1
        SezioniAcciaio(62, 9) = 59200
        ' Modulus check: 59200 / 17 = 3482.4, stored as 3482.
        SezioniAcciaio(62, 10) = 3482
        SezioniAcciaio(62, 11) = 4078
        SezioniAcciaio(62, 12) = 13.98
        SezioniAcciaio(62, 13) = 19400
        ' Wz check: 19400 / (31 / 2) = 1251.6, stored as 1252.
        SezioniAcciaio(62, 14) = 1252
        SezioniAcciaio(62, 15) = 1913
        SezioniAcciaio(62, 16) = 8.0
        SezioniAcciaio(62, 17) = 1408
        SezioniAcciaio(62, 18) = 4386000

        'HE 320 M
        SezioniAcciaio(63, 0) = "HE 320 M"
        ' From HE 320 M through HE 900 M, and in HE 1000 M, tw is 21 mm and tf 40 mm; only h and b
        ' change, so Iz stays between 18450 and 19710 cm4 while Iy keeps rising.
        SezioniAcciaio(63, 1) = 245
        ' The height 359 is odd, so half of it is 17.95 cm: 68130 / 17.95 = 3795.5, stored as
        ' 3796.
        SezioniAcciaio(63, 2) = 359
        SezioniAcciaio(63, 3) = 309
        SezioniAcciaio(63, 4) = 21.0
        SezioniAcciaio(63, 5) = 40.0
        SezioniAcciaio(63, 6) = 27.0
        SezioniAcciaio(63, 7) = 0.0
        SezioniAcciaio(63, 8) = 312.0
        SezioniAcciaio(63, 9) = 68130
        SezioniAcciaio(63, 10) = 3796
        SezioniAcciaio(63, 11) = 4435
        SezioniAcciaio(63, 12) = 14.78
        SezioniAcciaio(63, 13) = 19710
        SezioniAcciaio(63, 14) = 1276
        SezioniAcciaio(63, 15) = 1951
        SezioniAcciaio(63, 16) = 7.95
        SezioniAcciaio(63, 17) = 1501
        SezioniAcciaio(63, 18) = 5004000

        'HE 340 M
        SezioniAcciaio(64, 0) = "HE 340 M"
        ' Weight check: 315.8 x 0.785 = 247.9, stored as 248.
        SezioniAcciaio(64, 1) = 248
        ' Half of 377 mm is 18.85 cm: 76370 / 18.85 = 4051.5, stored as 4052.
        SezioniAcciaio(64, 2) = 377
        SezioniAcciaio(64, 3) = 309
        SezioniAcciaio(64, 4) = 21
        SezioniAcciaio(64, 5) = 40
        SezioniAcciaio(64, 6) = 27
        SezioniAcciaio(64, 7) = 0.0
        SezioniAcciaio(64, 8) = 315.8
        SezioniAcciaio(64, 9) = 76370
        SezioniAcciaio(64, 10) = 4052
        SezioniAcciaio(64, 11) = 4718
        SezioniAcciaio(64, 12) = 15.55
        SezioniAcciaio(64, 13) = 19710
        SezioniAcciaio(64, 14) = 1276
        SezioniAcciaio(64, 15) = 1953
        SezioniAcciaio(64, 16) = 7.9
        SezioniAcciaio(64, 17) = 1506
        SezioniAcciaio(64, 18) = 5584000

        'HE 360 M
        SezioniAcciaio(65, 0) = "HE 360 M"
        ' Weight check: 318.8 x 0.785 = 250.3, stored as 250.
        SezioniAcciaio(65, 1) = 250
        ' Half of 395 mm is 19.75 cm: 84870 / 19.75 = 4297.2, stored as 4297.
        SezioniAcciaio(65, 2) = 395
        SezioniAcciaio(65, 3) = 308
        SezioniAcciaio(65, 4) = 21
        SezioniAcciaio(65, 5) = 40
        SezioniAcciaio(65, 6) = 27
        SezioniAcciaio(65, 7) = 0.0
        SezioniAcciaio(65, 8) = 318.8
        SezioniAcciaio(65, 9) = 84870
        SezioniAcciaio(65, 10) = 4297
        SezioniAcciaio(65, 11) = 4989
        ' iy check: sqrt(84870 / 318.8) = sqrt(266.2) = 16.32.
        SezioniAcciaio(65, 12) = 16.32
        SezioniAcciaio(65, 13) = 19520
        SezioniAcciaio(65, 14) = 1268
        SezioniAcciaio(65, 15) = 1942
        SezioniAcciaio(65, 16) = 7.83
        SezioniAcciaio(65, 17) = 1507
        SezioniAcciaio(65, 18) = 6137000

        'HE 400 M
        SezioniAcciaio(66, 0) = "HE 400 M"
        ' Weight check: 325.8 x 0.785 = 255.8, stored as 256.
        SezioniAcciaio(66, 1) = 256
        ' Modulus check: 104100 / 21.6 = 4819.4, stored as 4820.
        SezioniAcciaio(66, 2) = 432
        SezioniAcciaio(66, 3) = 307
        SezioniAcciaio(66, 4) = 21.0
        SezioniAcciaio(66, 5) = 40.0
        SezioniAcciaio(66, 6) = 27.0
        SezioniAcciaio(66, 7) = 0.0
        SezioniAcciaio(66, 8) = 325.8
        SezioniAcciaio(66, 9) = 104100
        SezioniAcciaio(66, 10) = 4820
        SezioniAcciaio(66, 11) = 5571
        SezioniAcciaio(66, 12) = 17.88
        SezioniAcciaio(66, 13) = 19340
        ' Wz check: 19340 / (30.7 / 2) = 1259.9, stored as 1260.
        SezioniAcciaio(66, 14) = 1260
        SezioniAcciaio(66, 15) = 1934
        SezioniAcciaio(66, 16) = 7.70
        SezioniAcciaio(66, 17) = 1515
        SezioniAcciaio(66, 18) = 7410000

        'HE 450 M
        SezioniAcciaio(67, 0) = "HE 450 M"
        ' Weight check: 335.4 x 0.785 = 263.3, stored as 263.
        SezioniAcciaio(67, 1) = 263
        SezioniAcciaio(67, 2) = 478
        SezioniAcciaio(67, 3) = 307
        SezioniAcciaio(67, 4) = 21.0
        SezioniAcciaio(67, 5) = 40.0
        SezioniAcciaio(67, 6) = 27.0
        SezioniAcciaio(67, 7) = 0.0
        SezioniAcciaio(67, 8) = 335.4
        SezioniAcciaio(67, 9) = 131500
        ' Modulus check: 131500 / 23.9 = 5502 against 5501.
        SezioniAcciaio(67, 10) = 5501
        SezioniAcciaio(67, 11) = 6331
        SezioniAcciaio(67, 12) = 19.8
        SezioniAcciaio(67, 13) = 19340
        SezioniAcciaio(67, 14) = 1260
        SezioniAcciaio(67, 15) = 1939
        SezioniAcciaio(67, 16) = 7.59
        SezioniAcciaio(67, 17) = 1529
        SezioniAcciaio(67, 18) = 9251000

        'HE 500 M
        SezioniAcciaio(68, 0) = "HE 500 M"
        ' Weight check: 344.3 x 0.785 = 270.3, stored as 270.
        SezioniAcciaio(68, 1) = 270
        SezioniAcciaio(68, 2) = 524
        SezioniAcciaio(68, 3) = 306
        SezioniAcciaio(68, 4) = 21.0
        SezioniAcciaio(68, 5) = 40.0
        SezioniAcciaio(68, 6) = 27.0
        SezioniAcciaio(68, 7) = 0.0
        SezioniAcciaio(68, 8) = 344.3
        SezioniAcciaio(68, 9) = 161900
        ' Modulus check: 161900 / 26.2 = 6179.4, stored as 6180.
        SezioniAcciaio(68, 10) = 6180
        SezioniAcciaio(68, 11) = 7094
        ' iy check: sqrt(161900 / 344.3) = sqrt(470.2) = 21.69.
        SezioniAcciaio(68, 12) = 21.69
        SezioniAcciaio(68, 13) = 19150
        SezioniAcciaio(68, 14) = 1252
        SezioniAcciaio(68, 15) = 1932
        SezioniAcciaio(68, 16) = 7.46
        SezioniAcciaio(68, 17) = 1539
        SezioniAcciaio(68, 18) = 11190000

        'HE 550 M
        SezioniAcciaio(69, 0) = "HE 550 M"
        ' Weight check: 354.4 x 0.785 = 278.2, stored as 278.
        SezioniAcciaio(69, 1) = 278
        SezioniAcciaio(69, 2) = 572
        SezioniAcciaio(69, 3) = 306
        SezioniAcciaio(69, 4) = 21.0
        SezioniAcciaio(69, 5) = 40.0
        SezioniAcciaio(69, 6) = 27.0
        SezioniAcciaio(69, 7) = 0.0
        SezioniAcciaio(69, 8) = 354.4
        SezioniAcciaio(69, 9) = 198000
        ' Modulus check: 198000 / 28.6 = 6923, exactly the stored value.
        SezioniAcciaio(69, 10) = 6923
        SezioniAcciaio(69, 11) = 7933
        SezioniAcciaio(69, 12) = 23.64
        SezioniAcciaio(69, 13) = 19160
        SezioniAcciaio(69, 14) = 1252
        SezioniAcciaio(69, 15) = 1937.0
        SezioniAcciaio(69, 16) = 7.35
        SezioniAcciaio(69, 17) = 1554
        SezioniAcciaio(69, 18) = 13520000

        'HE 600 M
        SezioniAcciaio(70, 0) = "HE 600 M"
        ' Weight check: 363.7 x 0.785 = 285.5, stored as 285.
        SezioniAcciaio(70, 1) = 285
        SezioniAcciaio(70, 2) = 620
        SezioniAcciaio(70, 3) = 305
        SezioniAcciaio(70, 4) = 21.0
        SezioniAcciaio(70, 5) = 40.0
        SezioniAcciaio(70, 6) = 27.0
        SezioniAcciaio(70, 7) = 0.0
        SezioniAcciaio(70, 8) = 363.7
        SezioniAcciaio(70, 9) = 237400
        ' Modulus check: 237400 / 31 = 7658 against 7660.
        SezioniAcciaio(70, 10) = 7660
        SezioniAcciaio(70, 11) = 8772
        SezioniAcciaio(70, 12) = 25.55
        SezioniAcciaio(70, 13) = 18980
        SezioniAcciaio(70, 14) = 1244
        SezioniAcciaio(70, 15) = 1930
        SezioniAcciaio(70, 16) = 7.22
        SezioniAcciaio(70, 17) = 1564
        SezioniAcciaio(70, 18) = 15910000

        'HE 650 M
        SezioniAcciaio(71, 0) = "HE 650 M"
        ' Weight check: 373.7 x 0.785 = 293.4, stored as 293.
        SezioniAcciaio(71, 1) = 293
        SezioniAcciaio(71, 2) = 668
        SezioniAcciaio(71, 3) = 305
        SezioniAcciaio(71, 4) = 21.0
        SezioniAcciaio(71, 5) = 40.0
        SezioniAcciaio(71, 6) = 27.0
        SezioniAcciaio(71, 7) = 0.0
        SezioniAcciaio(71, 8) = 373.7
        SezioniAcciaio(71, 9) = 281700
        ' Modulus check: 281700 / 33.4 = 8434 against 8433.
        SezioniAcciaio(71, 10) = 8433
        SezioniAcciaio(71, 11) = 9657
        SezioniAcciaio(71, 12) = 27.45
        SezioniAcciaio(71, 13) = 18980
        SezioniAcciaio(71, 14) = 1245
        SezioniAcciaio(71, 15) = 1936
        SezioniAcciaio(71, 16) = 7.13
        SezioniAcciaio(71, 17) = 1579
        SezioniAcciaio(71, 18) = 18650000

        'HE 700 M
        SezioniAcciaio(72, 0) = "HE 700 M"
        ' Weight check: 383.0 x 0.785 = 300.7, stored as 301.
        SezioniAcciaio(72, 1) = 301
        SezioniAcciaio(72, 2) = 716
        SezioniAcciaio(72, 3) = 304
        SezioniAcciaio(72, 4) = 21.0
        SezioniAcciaio(72, 5) = 40.0
        SezioniAcciaio(72, 6) = 27.0
        SezioniAcciaio(72, 7) = 0.0
        SezioniAcciaio(72, 8) = 383.0
        SezioniAcciaio(72, 9) = 329300
        ' Modulus check: 329300 / 35.8 = 9198, exactly the stored value.
        SezioniAcciaio(72, 10) = 9198
        SezioniAcciaio(72, 11) = 10540
        ' iy check: sqrt(329300 / 383.0) = sqrt(859.8) = 29.32.
        SezioniAcciaio(72, 12) = 29.32
        SezioniAcciaio(72, 13) = 18800
        SezioniAcciaio(72, 14) = 1237
        SezioniAcciaio(72, 15) = 1929
        SezioniAcciaio(72, 16) = 7.01
        SezioniAcciaio(72, 17) = 1589
        SezioniAcciaio(72, 18) = 21400000

        'HE 800 M
        SezioniAcciaio(73, 0) = "HE 800 M"
        ' Weight check: 404.3 x 0.785 = 317.4, stored as 317.
        SezioniAcciaio(73, 1) = 317
        SezioniAcciaio(73, 2) = 814
        SezioniAcciaio(73, 3) = 303
        SezioniAcciaio(73, 4) = 21.0
        SezioniAcciaio(73, 5) = 40.0
        SezioniAcciaio(73, 6) = 30.0
        SezioniAcciaio(73, 7) = 0.0
        SezioniAcciaio(73, 8) = 404.3
        SezioniAcciaio(73, 9) = 442600
        ' Modulus check: 442600 / 40.7 = 10875, stored as 10870.
        SezioniAcciaio(73, 10) = 10870
        SezioniAcciaio(73, 11) = 12490
        SezioniAcciaio(73, 12) = 33.09
        SezioniAcciaio(73, 13) = 18630
        SezioniAcciaio(73, 14) = 1230
        SezioniAcciaio(73, 15) = 1930
        SezioniAcciaio(73, 16) = 6.79
        SezioniAcciaio(73, 17) = 1646
        SezioniAcciaio(73, 18) = 27780000

        SezioniAcciaio(74, 0) = "designation"
        SezioniAcciaio(74, 1) = "g (Kg/m)"
        SezioniAcciaio(74, 2) = "h (mm)"
        SezioniAcciaio(74, 3) = "b (mm)"
        SezioniAcciaio(74, 4) = "tw (mm)"
        SezioniAcciaio(74, 5) = "tf (mm)"
        SezioniAcciaio(74, 6) = "r1 (mm)"
        SezioniAcciaio(74, 7) = "r2 (mm)"
        SezioniAcciaio(74, 8) = "A (cm2)"
        SezioniAcciaio(74, 9) = "Iy (cm4)"
        SezioniAcciaio(74, 10) = "Wy (cm3)"
        SezioniAcciaio(74, 11) = "Wpl,y (cm3)"
        SezioniAcciaio(74, 12) = "iy (cm)"
        SezioniAcciaio(74, 13) = "Iz (cm4)"
        SezioniAcciaio(74, 14) = "Wz (cm3)"
        SezioniAcciaio(74, 15) = "Wpl,z (cm3)"
        SezioniAcciaio(74, 16) = "iz (cm)"
        SezioniAcciaio(74, 17) = "IT (cm4)"
        SezioniAcciaio(74, 18) = "Iw (cm6)"

        'HE 900 M
        SezioniAcciaio(74, 0) = "HE 900 M"
        ' Weight check: 423.6 x 0.785 = 332.5, stored as 333.
        SezioniAcciaio(74, 1) = 333
        SezioniAcciaio(74, 2) = 910
        SezioniAcciaio(74, 3) = 302
        SezioniAcciaio(74, 4) = 21.0
        SezioniAcciaio(74, 5) = 40.0
        SezioniAcciaio(74, 6) = 30.0
        SezioniAcciaio(74, 7) = 0.0
        SezioniAcciaio(74, 8) = 423.6
        SezioniAcciaio(74, 9) = 570400
        ' Modulus check: 570400 / 45.5 = 12536, stored as 12540.
        SezioniAcciaio(74, 10) = 12540
        SezioniAcciaio(74, 11) = 14440
        ' iy check: sqrt(570400 / 423.6) = sqrt(1346.6) = 36.70.
        SezioniAcciaio(74, 12) = 36.7
        SezioniAcciaio(74, 13) = 18450
        SezioniAcciaio(74, 14) = 1222
        SezioniAcciaio(74, 15) = 1929
        SezioniAcciaio(74, 16) = 6.6
        SezioniAcciaio(74, 17) = 1671
        SezioniAcciaio(74, 18) = 34750000


        'IPE 100
        SezioniAcciaio(75, 0) = "IPE 100"
        ' IPE 100 checks: weight 10.32 x 0.785 = 8.10; Wy = 171 / 5 = 34.2; iy = sqrt(171 / 10.32)
        ' = 4.07.
        SezioniAcciaio(75, 1) = 8.1
        SezioniAcciaio(75, 2) = 100
        ' IPE flanges are about half as wide as the section is deep: b = 55 mm for h = 100 mm
        ' here, and IPE 300 has exactly 150 for 300.
        SezioniAcciaio(75, 3) = 55
        SezioniAcciaio(75, 4) = 4.1
        SezioniAcciaio(75, 5) = 5.7
        SezioniAcciaio(75, 6) = 7
        SezioniAcciaio(75, 7) = 0.0
        SezioniAcciaio(75, 8) = 10.32
        SezioniAcciaio(75, 9) = 171
        SezioniAcciaio(75, 10) = 34.2
        SezioniAcciaio(75, 11) = 39.41
        SezioniAcciaio(75, 12) = 4.07
        SezioniAcciaio(75, 13) = 15.92
        ' Wz check: 15.92 / (5.5 / 2) = 5.79, exactly the stored value.
        SezioniAcciaio(75, 14) = 5.79
        SezioniAcciaio(75, 15) = 9.15
        SezioniAcciaio(75, 16) = 1.24
        SezioniAcciaio(75, 17) = 1.2
        SezioniAcciaio(75, 18) = 350

        'IPE 120
        SezioniAcciaio(76, 0) = "IPE 120"
        ' Weight check: 13.21 x 0.785 = 10.37, stored as 10.4.
        SezioniAcciaio(76, 1) = 10.4
        SezioniAcciaio(76, 2) = 120
        SezioniAcciaio(76, 3) = 64
        SezioniAcciaio(76, 4) = 4.4
        SezioniAcciaio(76, 5) = 6.3
        SezioniAcciaio(76, 6) = 7
        SezioniAcciaio(76, 7) = 0.0
        SezioniAcciaio(76, 8) = 13.21
        SezioniAcciaio(76, 9) = 317.8
        ' Modulus check: 317.8 / 6 = 52.97 against 52.96.
        SezioniAcciaio(76, 10) = 52.96
        SezioniAcciaio(76, 11) = 60.73
        SezioniAcciaio(76, 12) = 4.90
        SezioniAcciaio(76, 13) = 27.67
        ' Wz check: 27.67 / 3.2 = 8.65.
        SezioniAcciaio(76, 14) = 8.65
        SezioniAcciaio(76, 15) = 13.58
        SezioniAcciaio(76, 16) = 1.45
        SezioniAcciaio(76, 17) = 1.74
        SezioniAcciaio(76, 18) = 890

        'IPE 140
        SezioniAcciaio(77, 0) = "IPE 140"
        ' Weight check: 16.43 x 0.785 = 12.90, stored as 12.9.
        SezioniAcciaio(77, 1) = 12.9
        SezioniAcciaio(77, 2) = 140
        SezioniAcciaio(77, 3) = 73
        SezioniAcciaio(77, 4) = 4.7
        SezioniAcciaio(77, 5) = 6.9
        SezioniAcciaio(77, 6) = 7
        SezioniAcciaio(77, 7) = 0.0
        SezioniAcciaio(77, 8) = 16.43
        SezioniAcciaio(77, 9) = 541.2
        ' Modulus check: 541.2 / 7 = 77.31 against 77.32.
        SezioniAcciaio(77, 10) = 77.32
        SezioniAcciaio(77, 11) = 88.34
        SezioniAcciaio(77, 12) = 5.74
        SezioniAcciaio(77, 13) = 44.92
        ' Wz check: 44.92 / 3.65 = 12.31.
        SezioniAcciaio(77, 14) = 12.31
        SezioniAcciaio(77, 15) = 19.25
        SezioniAcciaio(77, 16) = 1.65
        SezioniAcciaio(77, 17) = 2.45
        SezioniAcciaio(77, 18) = 1980

        'IPE 160
        SezioniAcciaio(78, 0) = "IPE 160"
        ' Weight check: 20.09 x 0.785 = 15.77, stored as 15.8.
        SezioniAcciaio(78, 1) = 15.8
        SezioniAcciaio(78, 2) = 160
        SezioniAcciaio(78, 3) = 82
        SezioniAcciaio(78, 4) = 5.0
        SezioniAcciaio(78, 5) = 7.4
        SezioniAcciaio(78, 6) = 9
        SezioniAcciaio(78, 7) = 0.0
        SezioniAcciaio(78, 8) = 20.09
        SezioniAcciaio(78, 9) = 869.3
        ' Modulus check: 869.3 / 8 = 108.66, stored as 108.7.
        SezioniAcciaio(78, 10) = 108.7
        SezioniAcciaio(78, 11) = 123.9
        SezioniAcciaio(78, 12) = 6.58
        SezioniAcciaio(78, 13) = 68.31
        ' Wz check: 68.31 / 4.1 = 16.66.
        SezioniAcciaio(78, 14) = 16.66
        SezioniAcciaio(78, 15) = 26.10
        SezioniAcciaio(78, 16) = 1.84
        SezioniAcciaio(78, 17) = 3.6
        SezioniAcciaio(78, 18) = 3960

        'IPE 180
        SezioniAcciaio(79, 0) = "IPE 180"
        ' Weight check: 23.95 x 0.785 = 18.80, stored as 18.8.
        SezioniAcciaio(79, 1) = 18.8
        SezioniAcciaio(79, 2) = 180
        SezioniAcciaio(79, 3) = 91
        SezioniAcciaio(79, 4) = 5.3
        SezioniAcciaio(79, 5) = 8.0
        SezioniAcciaio(79, 6) = 9
        SezioniAcciaio(79, 7) = 0.0
        SezioniAcciaio(79, 8) = 23.95
        SezioniAcciaio(79, 9) = 1317
        ' Modulus check: 1317 / 9 = 146.3.
        SezioniAcciaio(79, 10) = 146.3
        SezioniAcciaio(79, 11) = 166.4
        SezioniAcciaio(79, 12) = 7.42
        SezioniAcciaio(79, 13) = 100.9
        ' Wz check with b = 9.1 cm: 100.9 / 4.55 = 22.18 against 22.16.
        SezioniAcciaio(79, 14) = 22.16
        SezioniAcciaio(79, 15) = 34.60
        SezioniAcciaio(79, 16) = 2.05
        SezioniAcciaio(79, 17) = 4.79
        SezioniAcciaio(79, 18) = 7430

        'IPE 200
        SezioniAcciaio(80, 0) = "IPE 200"
        SezioniAcciaio(80, 1) = 22.4
        ' Modulus check: 1943 / (20 / 2) = 194.3.
        SezioniAcciaio(80, 2) = 200
        SezioniAcciaio(80, 3) = 100
        SezioniAcciaio(80, 4) = 5.6
        SezioniAcciaio(80, 5) = 8.5
        SezioniAcciaio(80, 6) = 12
        SezioniAcciaio(80, 7) = 0.0
        SezioniAcciaio(80, 8) = 28.48
        SezioniAcciaio(80, 9) = 1943
        SezioniAcciaio(80, 10) = 194.3
        SezioniAcciaio(80, 11) = 220.6
        ' iy check: sqrt(1943 / 28.48) = sqrt(68.22) = 8.26.
        SezioniAcciaio(80, 12) = 8.26
        SezioniAcciaio(80, 13) = 142.4
        ' Wz check: 142.4 / 5 = 28.48 against 28.47.
        SezioniAcciaio(80, 14) = 28.47
        SezioniAcciaio(80, 15) = 44.61
        SezioniAcciaio(80, 16) = 2.24
        SezioniAcciaio(80, 17) = 6.98
        SezioniAcciaio(80, 18) = 12990

        'IPE 220
        SezioniAcciaio(81, 0) = "IPE 220"
        ' Weight check: 33.37 x 0.785 = 26.20, stored as 26.2.
        SezioniAcciaio(81, 1) = 26.2
        SezioniAcciaio(81, 2) = 220
        SezioniAcciaio(81, 3) = 110
        SezioniAcciaio(81, 4) = 5.9
        SezioniAcciaio(81, 5) = 9.2
        SezioniAcciaio(81, 6) = 12
        SezioniAcciaio(81, 7) = 0.0
        SezioniAcciaio(81, 8) = 33.37
        SezioniAcciaio(81, 9) = 2772
        ' Modulus check: 2772 / 11 = 252.0.
        SezioniAcciaio(81, 10) = 252.0
        SezioniAcciaio(81, 11) = 285.4
        SezioniAcciaio(81, 12) = 9.11
        SezioniAcciaio(81, 13) = 204.9
        ' Wz check: 204.9 / 5.5 = 37.25.
        SezioniAcciaio(81, 14) = 37.25
        SezioniAcciaio(81, 15) = 58.11
        SezioniAcciaio(81, 16) = 2.48
        SezioniAcciaio(81, 17) = 9.07
        SezioniAcciaio(81, 18) = 22670

        'IPE 240
        SezioniAcciaio(82, 0) = "IPE 240"
        ' Weight check: 39.12 x 0.785 = 30.71, stored as 30.7.
        SezioniAcciaio(82, 1) = 30.7
        SezioniAcciaio(82, 2) = 240
        SezioniAcciaio(82, 3) = 120
        SezioniAcciaio(82, 4) = 6.2
        SezioniAcciaio(82, 5) = 9.8
        SezioniAcciaio(82, 6) = 15
        SezioniAcciaio(82, 7) = 0.0
        SezioniAcciaio(82, 8) = 39.12
        SezioniAcciaio(82, 9) = 3892
        ' Modulus check: 3892 / 12 = 324.3.
        SezioniAcciaio(82, 10) = 324.3
        SezioniAcciaio(82, 11) = 366.6
        SezioniAcciaio(82, 12) = 9.97
        SezioniAcciaio(82, 13) = 283.6
        ' Wz check: 283.6 / 6 = 47.27.
        SezioniAcciaio(82, 14) = 47.27
        SezioniAcciaio(82, 15) = 73.92
        SezioniAcciaio(82, 16) = 2.69
        SezioniAcciaio(82, 17) = 12.88
        SezioniAcciaio(82, 18) = 37390

        'IPE 270
        SezioniAcciaio(83, 0) = "IPE 270"
        ' Weight check: 45.94 x 0.785 = 36.06, stored as 36.1.
        SezioniAcciaio(83, 1) = 36.1
        SezioniAcciaio(83, 2) = 270
        SezioniAcciaio(83, 3) = 135
        SezioniAcciaio(83, 4) = 6.6
        SezioniAcciaio(83, 5) = 10.2
        SezioniAcciaio(83, 6) = 15
        SezioniAcciaio(83, 7) = 0.0
        SezioniAcciaio(83, 8) = 45.94
        SezioniAcciaio(83, 9) = 5790
        ' Modulus check: 5790 / 13.5 = 428.9.
        SezioniAcciaio(83, 10) = 428.9
        SezioniAcciaio(83, 11) = 484.0
        SezioniAcciaio(83, 12) = 11.23
        SezioniAcciaio(83, 13) = 419.9
        ' Wz check: 419.9 / 6.75 = 62.21 against 62.20.
        SezioniAcciaio(83, 14) = 62.20
        SezioniAcciaio(83, 15) = 96.95
        SezioniAcciaio(83, 16) = 3.02
        SezioniAcciaio(83, 17) = 15.94
        SezioniAcciaio(83, 18) = 70580

        'IPE 300
        SezioniAcciaio(84, 0) = "IPE 300"
        ' Weight check: 53.81 x 0.785 = 42.24, stored as 42.2.
        SezioniAcciaio(84, 1) = 42.2
        SezioniAcciaio(84, 2) = 300
        SezioniAcciaio(84, 3) = 150
        SezioniAcciaio(84, 4) = 7.1
        SezioniAcciaio(84, 5) = 10.7
        SezioniAcciaio(84, 6) = 15
        SezioniAcciaio(84, 7) = 0.0
        SezioniAcciaio(84, 8) = 53.81
        SezioniAcciaio(84, 9) = 8356
        ' Modulus check: 8356 / 15 = 557.07, stored as 557.1.
        SezioniAcciaio(84, 10) = 557.1
        SezioniAcciaio(84, 11) = 628.4
        ' iy check: sqrt(8356 / 53.81) = sqrt(155.3) = 12.46.
        SezioniAcciaio(84, 12) = 12.46
        SezioniAcciaio(84, 13) = 603.8
        ' Wz check: 603.8 / 7.5 = 80.51, stored as 80.5.
        SezioniAcciaio(84, 14) = 80.5
        SezioniAcciaio(84, 15) = 125.2
        SezioniAcciaio(84, 16) = 3.35
        SezioniAcciaio(84, 17) = 20.12
        SezioniAcciaio(84, 18) = 125900

        'IPE 330
        SezioniAcciaio(85, 0) = "IPE 330"
        ' Weight check: 62.61 x 0.785 = 49.15, stored as 49.1.
        SezioniAcciaio(85, 1) = 49.1
        SezioniAcciaio(85, 2) = 330
        SezioniAcciaio(85, 3) = 160
        SezioniAcciaio(85, 4) = 7.5
        SezioniAcciaio(85, 5) = 11.5
        SezioniAcciaio(85, 6) = 18
        SezioniAcciaio(85, 7) = 0.0
        SezioniAcciaio(85, 8) = 62.61
        SezioniAcciaio(85, 9) = 11770
        ' Modulus check: 11770 / 16.5 = 713.3 against 713.1.
        SezioniAcciaio(85, 10) = 713.1
        SezioniAcciaio(85, 11) = 804.3
        SezioniAcciaio(85, 12) = 13.71
        SezioniAcciaio(85, 13) = 788.1
        ' Wz check: 788.1 / 8 = 98.51 against 98.52.
        SezioniAcciaio(85, 14) = 98.52
        SezioniAcciaio(85, 15) = 153.7
        SezioniAcciaio(85, 16) = 3.55
        SezioniAcciaio(85, 17) = 28.15
        SezioniAcciaio(85, 18) = 199100

        'IPE 360
        SezioniAcciaio(86, 0) = "IPE 360"
        ' Weight check: 72.73 x 0.785 = 57.09, stored as 57.1.
        SezioniAcciaio(86, 1) = 57.1
        SezioniAcciaio(86, 2) = 360
        SezioniAcciaio(86, 3) = 170
        SezioniAcciaio(86, 4) = 8
        SezioniAcciaio(86, 5) = 12.7
        SezioniAcciaio(86, 6) = 18
        SezioniAcciaio(86, 7) = 0.0
        SezioniAcciaio(86, 8) = 72.73
        SezioniAcciaio(86, 9) = 16270
        ' Modulus check: 16270 / 18 = 903.9 against 903.6.
        SezioniAcciaio(86, 10) = 903.6
        SezioniAcciaio(86, 11) = 1019.0
        SezioniAcciaio(86, 12) = 14.95
        SezioniAcciaio(86, 13) = 1043.0
        ' Wz check: 1043.0 / 8.5 = 122.7 against 122.8.
        SezioniAcciaio(86, 14) = 122.8
        SezioniAcciaio(86, 15) = 191.1
        SezioniAcciaio(86, 16) = 3.79
        SezioniAcciaio(86, 17) = 37.32
        SezioniAcciaio(86, 18) = 313600

        'IPE 400
        SezioniAcciaio(87, 0) = "IPE 400"
        ' Weight check: 84.46 x 0.785 = 66.30, stored as 66.3.
        SezioniAcciaio(87, 1) = 66.3
        SezioniAcciaio(87, 2) = 400
        SezioniAcciaio(87, 3) = 180
        SezioniAcciaio(87, 4) = 8.6
        SezioniAcciaio(87, 5) = 13.5
        SezioniAcciaio(87, 6) = 21.0
        SezioniAcciaio(87, 7) = 0.0
        SezioniAcciaio(87, 8) = 84.46
        SezioniAcciaio(87, 9) = 23130
        ' Modulus check: 23130 / 20 = 1156.5, stored as 1156.
        SezioniAcciaio(87, 10) = 1156
        SezioniAcciaio(87, 11) = 1307
        ' iy check: sqrt(23130 / 84.46) = sqrt(273.9) = 16.55.
        SezioniAcciaio(87, 12) = 16.55
        SezioniAcciaio(87, 13) = 1318
        ' Wz check: 1318 / 9 = 146.4.
        SezioniAcciaio(87, 14) = 146.4
        SezioniAcciaio(87, 15) = 229.0
        SezioniAcciaio(87, 16) = 3.95
        SezioniAcciaio(87, 17) = 51.08
        SezioniAcciaio(87, 18) = 490000

        'IPE 450
        SezioniAcciaio(88, 0) = "IPE 450"
        ' Weight check: 98.82 x 0.785 = 77.57, stored as 77.6.
        SezioniAcciaio(88, 1) = 77.6
        SezioniAcciaio(88, 2) = 450
        SezioniAcciaio(88, 3) = 190
        SezioniAcciaio(88, 4) = 9.4
        SezioniAcciaio(88, 5) = 14.6
        SezioniAcciaio(88, 6) = 21
        SezioniAcciaio(88, 7) = 0.0
        SezioniAcciaio(88, 8) = 98.82
        SezioniAcciaio(88, 9) = 33740
        ' Modulus check: 33740 / 22.5 = 1499.6, stored as 1500.
        SezioniAcciaio(88, 10) = 1500
        SezioniAcciaio(88, 11) = 1702
        SezioniAcciaio(88, 12) = 18.48
        SezioniAcciaio(88, 13) = 1676
        SezioniAcciaio(88, 14) = 176.4
        SezioniAcciaio(88, 15) = 276.4
        SezioniAcciaio(88, 16) = 4.12
        SezioniAcciaio(88, 17) = 66.87
        SezioniAcciaio(88, 18) = 791000

        'IPE 500
        SezioniAcciaio(89, 0) = "IPE 500"
        ' Weight check: 115.5 x 0.785 = 90.67, stored as 90.7.
        SezioniAcciaio(89, 1) = 90.7
        SezioniAcciaio(89, 2) = 500
        SezioniAcciaio(89, 3) = 200
        SezioniAcciaio(89, 4) = 10.2
        SezioniAcciaio(89, 5) = 16.0
        SezioniAcciaio(89, 6) = 21
        SezioniAcciaio(89, 7) = 0.0
        SezioniAcciaio(89, 8) = 115.5
        SezioniAcciaio(89, 9) = 48200
        ' Modulus check: 48200 / 25 = 1928, exactly the stored value.
        SezioniAcciaio(89, 10) = 1928
        SezioniAcciaio(89, 11) = 2194
        SezioniAcciaio(89, 12) = 20.43
        SezioniAcciaio(89, 13) = 2142
        ' Wz check: 2142 / 10 = 214.2, exactly the stored value.
        SezioniAcciaio(89, 14) = 214.2
        SezioniAcciaio(89, 15) = 335.9
        SezioniAcciaio(89, 16) = 4.31
        SezioniAcciaio(89, 17) = 89.29
        SezioniAcciaio(89, 18) = 1249000

        'IPE 550
        SezioniAcciaio(90, 0) = "IPE 550"
        ' Weight check: 134.4 x 0.785 = 105.5, stored as 106.
        SezioniAcciaio(90, 1) = 106
        SezioniAcciaio(90, 2) = 550
        SezioniAcciaio(90, 3) = 210.0
        SezioniAcciaio(90, 4) = 11.1
        SezioniAcciaio(90, 5) = 17.2
        SezioniAcciaio(90, 6) = 24
        SezioniAcciaio(90, 7) = 0.0
        SezioniAcciaio(90, 8) = 134.4
        SezioniAcciaio(90, 9) = 67120
        ' Modulus check: 67120 / 27.5 = 2440.7, stored as 2441.
        SezioniAcciaio(90, 10) = 2441
        SezioniAcciaio(90, 11) = 2787
        SezioniAcciaio(90, 12) = 22.35
        SezioniAcciaio(90, 13) = 2668
        SezioniAcciaio(90, 14) = 254.1
        SezioniAcciaio(90, 15) = 400.5
        SezioniAcciaio(90, 16) = 4.45
        SezioniAcciaio(90, 17) = 123.2
        SezioniAcciaio(90, 18) = 1884000

        'IPE 600
        SezioniAcciaio(91, 0) = "IPE 600"
        ' Weight check: 156 x 0.785 = 122.5, stored as 122.
        SezioniAcciaio(91, 1) = 122
        SezioniAcciaio(91, 2) = 600
        SezioniAcciaio(91, 3) = 220.0
        SezioniAcciaio(91, 4) = 12
        SezioniAcciaio(91, 5) = 19
        SezioniAcciaio(91, 6) = 24
        SezioniAcciaio(91, 7) = 0.0
        SezioniAcciaio(91, 8) = 156
        SezioniAcciaio(91, 9) = 92080
        ' Modulus check: 92080 / 30 = 3069.3, stored as 3069.
        SezioniAcciaio(91, 10) = 3069
        SezioniAcciaio(91, 11) = 3512
        ' iy check: sqrt(92080 / 156) = sqrt(590.3) = 24.30.
        SezioniAcciaio(91, 12) = 24.3
        SezioniAcciaio(91, 13) = 3387
        SezioniAcciaio(91, 14) = 307.9
        SezioniAcciaio(91, 15) = 485.6
        SezioniAcciaio(91, 16) = 4.66
        SezioniAcciaio(91, 17) = 165.4
        SezioniAcciaio(91, 18) = 2846000

        'IPE 80
        SezioniAcciaio(92, 0) = "IPE 80"
        ' IPE 80 sits in row 92, after IPE 600, so it is the last IPE entry in the list.
        SezioniAcciaio(92, 1) = 6.0
        SezioniAcciaio(92, 2) = 80
        SezioniAcciaio(92, 3) = 46
        SezioniAcciaio(92, 4) = 3.8
        SezioniAcciaio(92, 5) = 5.2
        SezioniAcciaio(92, 6) = 5
        SezioniAcciaio(92, 7) = 0.0
        ' Weight check: 7.64 x 0.785 = 6.00, exactly the stored value.
        SezioniAcciaio(92, 8) = 7.64
        SezioniAcciaio(92, 9) = 80.14
        ' Modulus check: 80.14 / (8 / 2) = 20.04 against 20.03.
        SezioniAcciaio(92, 10) = 20.03
        SezioniAcciaio(92, 11) = 23.22
        ' iy check: sqrt(80.14 / 7.64) = sqrt(10.49) = 3.24.
        SezioniAcciaio(92, 12) = 3.24
        SezioniAcciaio(92, 13) = 8.49
        ' Wz check: 8.49 / (4.6 / 2) = 3.69.
        SezioniAcciaio(92, 14) = 3.69
        SezioniAcciaio(92, 15) = 5.82
        SezioniAcciaio(92, 16) = 1.05
        SezioniAcciaio(92, 17) = 0.7
        SezioniAcciaio(92, 18) = 120

        'UPN 25x12*
        '--------------

        SezioniAcciaio(93, 0) = "designation"
        ' Row 93 is the only header row that writes a label into column 19.
        SezioniAcciaio(93, 1) = "g (Kg/m)"
        SezioniAcciaio(93, 2) = "h (mm)"
        SezioniAcciaio(93, 3) = "b (mm)"
        SezioniAcciaio(93, 4) = "tw (mm)"
        SezioniAcciaio(93, 5) = "tf (mm)"
        SezioniAcciaio(93, 6) = "r1 (mm)"
        SezioniAcciaio(93, 7) = "r2 (mm)"
        SezioniAcciaio(93, 8) = "A (cm2)"
        SezioniAcciaio(93, 9) = "Iy (cm4)"
        SezioniAcciaio(93, 10) = "Wy (cm3)"
        SezioniAcciaio(93, 11) = "Wpl,y (cm3)"
        SezioniAcciaio(93, 12) = "iy (cm)"
        SezioniAcciaio(93, 13) = "Iz (cm4)"
        SezioniAcciaio(93, 14) = "Wz (cm3)"
        SezioniAcciaio(93, 15) = "Wpl,z (cm3)"
        SezioniAcciaio(93, 16) = "iz (cm)"
        SezioniAcciaio(93, 17) = "IT (cm4)"
        SezioniAcciaio(93, 18) = "Iw (cm6)"
        ' Column 19 is written only for row 93 and the UPN rows after it. This sub never writes
        ' column 19 for rows 1 to 92, so code reading the offset of an HE or IPE row gets whatever
        ' the cell already held.
        SezioniAcciaio(93, 19) = "Ym (cm)"

        ' The asterisk belongs to the stored text and so to the list entry, so a lookup by the
        ' name taken from the list has to keep it. "UPN 30x15" and "UPN 30X15*" also differ in the
        ' case of the x.
        SezioniAcciaio(94, 0) = "UPN 25x12*"
        ' Each UPN row sets all twenty columns, 0 to 19, one more than the HE and IPE rows.
        SezioniAcciaio(94, 1) = 1.32
        ' In every UPN row named with two numbers, h and b equal those numbers, 25 by 12 here;
        ' from UPN 80 on the name gives only the height.
        SezioniAcciaio(94, 2) = 25
        SezioniAcciaio(94, 3) = 12
        SezioniAcciaio(94, 4) = 4
        SezioniAcciaio(94, 5) = 4
        SezioniAcciaio(94, 6) = 4
        ' Column 7 is non-zero only in the UPN rows; every HE and IPE row writes 0.0 there.
        SezioniAcciaio(94, 7) = 2
        ' Weight check: 1.68 x 0.785 = 1.32.
        SezioniAcciaio(94, 8) = 1.68
        SezioniAcciaio(94, 9) = 1.23
        ' Modulus check with h = 2.5 cm: 1.23 / 1.25 = 0.984, stored as 0.99.
        SezioniAcciaio(94, 10) = 0.99
        ' A "-" string stands where no value is given, here and in columns 15 and 18. Converting
        ' that cell with CDbl or Double.Parse throws, so any numeric read of columns 11, 15 or 18
        ' for a UPN row has to test for "-" first.
        SezioniAcciaio(94, 11) = "-"
        SezioniAcciaio(94, 12) = 0.85
        SezioniAcciaio(94, 13) = 0.18
        SezioniAcciaio(94, 14) = 0.23
        SezioniAcciaio(94, 15) = "-"
        SezioniAcciaio(94, 16) = 0.33
        SezioniAcciaio(94, 17) = 0.25
        SezioniAcciaio(94, 18) = "-"
        SezioniAcciaio(94, 19) = 4.3

        'UPN 30x15
        '----------------

        SezioniAcciaio(95, 0) = "UPN 30x15"
        ' Weight check: 2.21 x 0.785 = 1.735, stored as 1.74.
        SezioniAcciaio(95, 1) = 1.74
        SezioniAcciaio(95, 2) = 30
        SezioniAcciaio(95, 3) = 15
        SezioniAcciaio(95, 4) = 4
        SezioniAcciaio(95, 5) = 4.5
        SezioniAcciaio(95, 6) = 4.5
        SezioniAcciaio(95, 7) = 2
        SezioniAcciaio(95, 8) = 2.21
        SezioniAcciaio(95, 9) = 2.53
        ' Modulus check: 2.53 / 1.5 = 1.69.
        SezioniAcciaio(95, 10) = 1.69
        SezioniAcciaio(95, 11) = "-"
        SezioniAcciaio(95, 12) = 1.07
        SezioniAcciaio(95, 13) = 0.38
        SezioniAcciaio(95, 14) = 0.39
        SezioniAcciaio(95, 15) = "-"
        SezioniAcciaio(95, 16) = 0.42
        SezioniAcciaio(95, 17) = 0.29
        SezioniAcciaio(95, 18) = "-"
        SezioniAcciaio(95, 19) = 5.2

        'UPN 30X15*
        '-----------
        SezioniAcciaio(96, 0) = "UPN 30X15*"
        ' This row has the same 30 by 15 outline as row 95 but 5 mm plates instead of 4 and 4.5,
        ' so A rises from 2.21 to 2.57 cm2. Weight check: 2.57 x 0.785 = 2.017, stored as 2.01.
        SezioniAcciaio(96, 1) = 2.01
        SezioniAcciaio(96, 2) = 30
        SezioniAcciaio(96, 3) = 15
        SezioniAcciaio(96, 4) = 5
        SezioniAcciaio(96, 5) = 5
        SezioniAcciaio(96, 6) = 5
        SezioniAcciaio(96, 7) = 2.5
        SezioniAcciaio(96, 8) = 2.57
        SezioniAcciaio(96, 9) = 2.71
        ' Modulus check: 2.71 / 1.5 = 1.807, stored as 1.8.
        SezioniAcciaio(96, 10) = 1.8
        SezioniAcciaio(96, 11) = "-"
        SezioniAcciaio(96, 12) = 1.02
        SezioniAcciaio(96, 13) = 0.43
        SezioniAcciaio(96, 14) = 0.45
        SezioniAcciaio(96, 15) = "-"
        SezioniAcciaio(96, 16) = 0.41
        SezioniAcciaio(96, 17) = 0.32
        SezioniAcciaio(96, 18) = "-"
        SezioniAcciaio(96, 19) = 5.2


        'UPN 30x33
        '------------------
        SezioniAcciaio(97, 0) = "UPN 30x33"
        ' Weight check: 5.44 x 0.785 = 4.27, exactly the stored value.
        SezioniAcciaio(97, 1) = 4.27
        SezioniAcciaio(97, 2) = 30
        ' Here b is 33 mm, wider than the 30 mm height, so Iz at 5.33 cm4 comes close to Iy at
        ' 6.39.
        SezioniAcciaio(97, 3) = 33
        SezioniAcciaio(97, 4) = 5
        SezioniAcciaio(97, 5) = 7
        SezioniAcciaio(97, 6) = 7
        SezioniAcciaio(97, 7) = 3.5
        SezioniAcciaio(97, 8) = 5.44
        SezioniAcciaio(97, 9) = 6.39
        ' Modulus check: 6.39 / 1.5 = 4.26.
        SezioniAcciaio(97, 10) = 4.26
        SezioniAcciaio(97, 11) = "-"
        SezioniAcciaio(97, 12) = 1.08
        SezioniAcciaio(97, 13) = 5.33
        SezioniAcciaio(97, 14) = 2.68
        SezioniAcciaio(97, 15) = "-"
        SezioniAcciaio(97, 16) = 0.99
        SezioniAcciaio(97, 17) = 0.35
        SezioniAcciaio(97, 18) = "-"
        SezioniAcciaio(97, 19) = 13.1

        'UPN 35x17*
        '---------------
        SezioniAcciaio(98, 0) = "UPN 35x17*"
        ' Weight check: 3.27 x 0.785 = 2.567, stored as 2.56.
        SezioniAcciaio(98, 1) = 2.56
        SezioniAcciaio(98, 2) = 35
        SezioniAcciaio(98, 3) = 17
        SezioniAcciaio(98, 4) = 5
        SezioniAcciaio(98, 5) = 5.5
        SezioniAcciaio(98, 6) = 5.5
        SezioniAcciaio(98, 7) = 3
        SezioniAcciaio(98, 8) = 3.27
        SezioniAcciaio(98, 9) = 4.75
        ' Modulus check with h = 3.5 cm: 4.75 / 1.75 = 2.714, stored as 2.71.
        SezioniAcciaio(98, 10) = 2.71
        SezioniAcciaio(98, 11) = "-"
        SezioniAcciaio(98, 12) = 1.2
        SezioniAcciaio(98, 13) = 0.71
        SezioniAcciaio(98, 14) = 0.64
        SezioniAcciaio(98, 15) = "-"
        SezioniAcciaio(98, 16) = 0.47
        SezioniAcciaio(98, 17) = 0.37
        SezioniAcciaio(98, 18) = "-"
        SezioniAcciaio(98, 19) = 6

        'UPN 40x20
        '-------------

        SezioniAcciaio(99, 0) = "UPN 40x20"
        ' Weight check: 3.66 x 0.785 = 2.873, stored as 2.87.
        SezioniAcciaio(99, 1) = 2.87
        SezioniAcciaio(99, 2) = 40
        SezioniAcciaio(99, 3) = 20
        SezioniAcciaio(99, 4) = 5
        SezioniAcciaio(99, 5) = 5
        SezioniAcciaio(99, 6) = 5.5
        SezioniAcciaio(99, 7) = 2.5
        SezioniAcciaio(99, 8) = 3.66
        SezioniAcciaio(99, 9) = 7.58
        ' Modulus check: 7.58 / 2 = 3.79.
        SezioniAcciaio(99, 10) = 3.79
        ' This row has numbers in columns 11, 15 and 18, while its starred sibling in row 100 has
        ' "-". Whether a UPN row can be used in a plastic or warping check depends on the row, not
        ' on the size.
        SezioniAcciaio(99, 11) = 4.91
        SezioniAcciaio(99, 12) = 1.44
        SezioniAcciaio(99, 13) = 1.14
        SezioniAcciaio(99, 14) = 0.8
        SezioniAcciaio(99, 15) = 1.65
        SezioniAcciaio(99, 16) = 0.56
        SezioniAcciaio(99, 17) = 0.39
        SezioniAcciaio(99, 18) = 0.003
        SezioniAcciaio(99, 19) = 6.7

        'UPN 40x20*
        '-------------
        SezioniAcciaio(100, 0) = "UPN 40x20*"
        ' Weight check: 4.18 x 0.785 = 3.281, stored as 3.28.
        SezioniAcciaio(100, 1) = 3.28
        SezioniAcciaio(100, 2) = 40
        SezioniAcciaio(100, 3) = 20
        SezioniAcciaio(100, 4) = 6
        SezioniAcciaio(100, 5) = 6
        SezioniAcciaio(100, 6) = 6
        SezioniAcciaio(100, 7) = 3
        SezioniAcciaio(100, 8) = 4.18
        SezioniAcciaio(100, 9) = 8.14
        ' Modulus check: 8.14 / 2 = 4.07.
        SezioniAcciaio(100, 10) = 4.07
        SezioniAcciaio(100, 11) = "-"
        SezioniAcciaio(100, 12) = 1.39
        SezioniAcciaio(100, 13) = 1.29
        SezioniAcciaio(100, 14) = 0.99
        SezioniAcciaio(100, 15) = "-"
        SezioniAcciaio(100, 16) = 0.55
        SezioniAcciaio(100, 17) = 0.49
        SezioniAcciaio(100, 18) = "-"
        SezioniAcciaio(100, 19) = 6.7

        'UPN 40X35
        '------------------
        SezioniAcciaio(101, 0) = "UPN 40X35"
        ' Weight check: 6.21 x 0.785 = 4.875, stored as 4.87.
        SezioniAcciaio(101, 1) = 4.87
        SezioniAcciaio(101, 2) = 40
        SezioniAcciaio(101, 3) = 35
        SezioniAcciaio(101, 4) = 5
        SezioniAcciaio(101, 5) = 7
        SezioniAcciaio(101, 6) = 7
        SezioniAcciaio(101, 7) = 3.5
        SezioniAcciaio(101, 8) = 6.21
        SezioniAcciaio(101, 9) = 14.1
        ' Modulus check: 14.1 / 2 = 7.05.
        SezioniAcciaio(101, 10) = 7.05
        SezioniAcciaio(101, 11) = "-"
        SezioniAcciaio(101, 12) = 1.5
        SezioniAcciaio(101, 13) = 6.68
        SezioniAcciaio(101, 14) = 3.08
        SezioniAcciaio(101, 15) = "-"
        SezioniAcciaio(101, 16) = 1.04
        SezioniAcciaio(101, 17) = 0.52
        SezioniAcciaio(101, 18) = "-"
        SezioniAcciaio(101, 19) = 13.3

        'UPN 50x25
        '------------------------
        SezioniAcciaio(102, 0) = "UPN 50x25"
        ' Weight check: 4.92 x 0.785 = 3.862, stored as 3.86.
        SezioniAcciaio(102, 1) = 3.86
        SezioniAcciaio(102, 2) = 50
        SezioniAcciaio(102, 3) = 25
        SezioniAcciaio(102, 4) = 5
        SezioniAcciaio(102, 5) = 6
        SezioniAcciaio(102, 6) = 6
        SezioniAcciaio(102, 7) = 3
        SezioniAcciaio(102, 8) = 4.92
        SezioniAcciaio(102, 9) = 16.8
        ' Modulus check: 16.8 / 2.5 = 6.72 against 6.73.
        SezioniAcciaio(102, 10) = 6.73
        SezioniAcciaio(102, 11) = 8.52
        SezioniAcciaio(102, 12) = 1.85
        SezioniAcciaio(102, 13) = 2.49
        SezioniAcciaio(102, 14) = 1.48
        SezioniAcciaio(102, 15) = 2.84
        SezioniAcciaio(102, 16) = 0.71
        SezioniAcciaio(102, 17) = 0.59
        SezioniAcciaio(102, 18) = 0.009
        SezioniAcciaio(102, 19) = 8.1

        'UPN 50X25*
        '------------------
        SezioniAcciaio(103, 0) = "UPN 50X25*"
        ' Weight check: 5.39 x 0.785 = 4.231, stored as 4.23.
        SezioniAcciaio(103, 1) = 4.23
        SezioniAcciaio(103, 2) = 50
        SezioniAcciaio(103, 3) = 25
        SezioniAcciaio(103, 4) = 6
        SezioniAcciaio(103, 5) = 6
        SezioniAcciaio(103, 6) = 6
        SezioniAcciaio(103, 7) = 3
        SezioniAcciaio(103, 8) = 5.39
        SezioniAcciaio(103, 9) = 17.5
        ' Modulus check: 17.5 / 2.5 = 7.0 against 7.01.
        SezioniAcciaio(103, 10) = 7.01
        SezioniAcciaio(103, 11) = "-"
        SezioniAcciaio(103, 12) = 1.8
        SezioniAcciaio(103, 13) = 2.69
        SezioniAcciaio(103, 14) = 1.6
        SezioniAcciaio(103, 15) = "-"
        SezioniAcciaio(103, 16) = 0.71
        SezioniAcciaio(103, 17) = 0.69
        SezioniAcciaio(103, 18) = "-"
        SezioniAcciaio(103, 19) = 8.1

        'UPN 50X38
        '----------------
        SezioniAcciaio(104, 0) = "UPN 50X38"
        ' Weight check: 7.12 x 0.785 = 5.589, stored as 5.59.
        SezioniAcciaio(104, 1) = 5.59
        SezioniAcciaio(104, 2) = 50
        SezioniAcciaio(104, 3) = 38
        SezioniAcciaio(104, 4) = 5
        SezioniAcciaio(104, 5) = 7
        SezioniAcciaio(104, 6) = 7
        SezioniAcciaio(104, 7) = 3.5
        SezioniAcciaio(104, 8) = 7.12
        SezioniAcciaio(104, 9) = 26.4
        ' Modulus check: 26.4 / 2.5 = 10.56, stored as 10.6.
        SezioniAcciaio(104, 10) = 10.6
        SezioniAcciaio(104, 11) = "-"
        SezioniAcciaio(104, 12) = 1.92
        SezioniAcciaio(104, 13) = 9.12
        SezioniAcciaio(104, 14) = 3.75
        SezioniAcciaio(104, 15) = "-"
        SezioniAcciaio(104, 16) = 1.13
        SezioniAcciaio(104, 17) = 0.79
        SezioniAcciaio(104, 18) = "-"
        SezioniAcciaio(104, 19) = 13.7

        'UPN 60x30
        '-------------------------
        SezioniAcciaio(105, 0) = "UPN 60x30"
        ' Weight check: 6.46 x 0.785 = 5.07.
        SezioniAcciaio(105, 1) = 5.07
        SezioniAcciaio(105, 2) = 60
        SezioniAcciaio(105, 3) = 30
        SezioniAcciaio(105, 4) = 6
        SezioniAcciaio(105, 5) = 6
        SezioniAcciaio(105, 6) = 6
        SezioniAcciaio(105, 7) = 3
        SezioniAcciaio(105, 8) = 6.46
        SezioniAcciaio(105, 9) = 31.6
        ' Modulus check: 31.6 / 3 = 10.53, stored as 10.5.
        SezioniAcciaio(105, 10) = 10.5
        SezioniAcciaio(105, 11) = 13.3
        SezioniAcciaio(105, 12) = 2.21
        SezioniAcciaio(105, 13) = 4.51
        SezioniAcciaio(105, 14) = 2.16
        SezioniAcciaio(105, 15) = 4.19
        SezioniAcciaio(105, 16) = 0.84
        SezioniAcciaio(105, 17) = 0.89
        SezioniAcciaio(105, 18) = 0.024
        SezioniAcciaio(105, 19) = 9.1

        'UPN 60X30*
        '-----------------
        SezioniAcciaio(106, 0) = "UPN 60X30*"
        ' Weight check: 7.09 x 0.785 = 5.566, stored as 5.56.
        SezioniAcciaio(106, 1) = 5.56
        SezioniAcciaio(106, 2) = 60
        SezioniAcciaio(106, 3) = 30
        SezioniAcciaio(106, 4) = 6.5
        SezioniAcciaio(106, 5) = 6.5
        SezioniAcciaio(106, 6) = 6.5
        SezioniAcciaio(106, 7) = 3.5
        SezioniAcciaio(106, 8) = 7.09
        SezioniAcciaio(106, 9) = 34
        ' Modulus check: 34 / 3 = 11.33, stored as 11.3.
        SezioniAcciaio(106, 10) = 11.3
        SezioniAcciaio(106, 11) = "-"
        SezioniAcciaio(106, 12) = 2.18
        SezioniAcciaio(106, 13) = 5.14
        SezioniAcciaio(106, 14) = 2.52
        SezioniAcciaio(106, 15) = "-"
        SezioniAcciaio(106, 16) = 0.85
        SezioniAcciaio(106, 17) = 1.1
        SezioniAcciaio(106, 18) = "-"
        SezioniAcciaio(106, 19) = 9.1

        'UPN 65X42
        '----------------
        SezioniAcciaio(107, 0) = "UPN 65X42"
        ' Weight check: 9.03 x 0.785 = 7.089, stored as 7.09.
        SezioniAcciaio(107, 1) = 7.09
        SezioniAcciaio(107, 2) = 65
        SezioniAcciaio(107, 3) = 42
        SezioniAcciaio(107, 4) = 5.5
        SezioniAcciaio(107, 5) = 7.5
        SezioniAcciaio(107, 6) = 7.5
        SezioniAcciaio(107, 7) = 4
        SezioniAcciaio(107, 8) = 9.03
        SezioniAcciaio(107, 9) = 57.5
        ' Modulus check with h = 6.5 cm: 57.5 / 3.25 = 17.69, stored as 17.7.
        SezioniAcciaio(107, 10) = 17.7
        SezioniAcciaio(107, 11) = 21.7
        SezioniAcciaio(107, 12) = 2.52
        SezioniAcciaio(107, 13) = 14.1
        SezioniAcciaio(107, 14) = 6.07
        SezioniAcciaio(107, 15) = 5.06
        SezioniAcciaio(107, 16) = 1.25
        SezioniAcciaio(107, 17) = 1.61
        SezioniAcciaio(107, 18) = 1.39
        SezioniAcciaio(107, 19) = 13.9

        'UPN 80
        '---------------------
        SezioniAcciaio(108, 0) = "UPN 80"
        SezioniAcciaio(108, 1) = 8.64
        SezioniAcciaio(108, 2) = 80
        SezioniAcciaio(108, 3) = 45
        SezioniAcciaio(108, 4) = 6
        SezioniAcciaio(108, 5) = 8
        SezioniAcciaio(108, 6) = 8
        SezioniAcciaio(108, 7) = 4
        SezioniAcciaio(108, 8) = 11
        ' UPN 80 checks: weight 11 x 0.785 = 8.64; Wy = 106 / (8 / 2) = 26.5; iy = sqrt(106 / 11)
        ' = 3.10.
        SezioniAcciaio(108, 9) = 106
        SezioniAcciaio(108, 10) = 26.5
        SezioniAcciaio(108, 11) = 31.8
        SezioniAcciaio(108, 12) = 3.1
        SezioniAcciaio(108, 13) = 19.4
        SezioniAcciaio(108, 14) = 6.36
        SezioniAcciaio(108, 15) = 12.1
        SezioniAcciaio(108, 16) = 1.33
        SezioniAcciaio(108, 17) = 2.16
        SezioniAcciaio(108, 18) = 0.17
        SezioniAcciaio(108, 19) = 14.5

        'UPN 100
        '-------------------------
        SezioniAcciaio(109, 0) = "UPN 100"
        ' Weight check: 13.5 x 0.785 = 10.60, stored as 10.6.
        SezioniAcciaio(109, 1) = 10.6
        SezioniAcciaio(109, 2) = 100
        SezioniAcciaio(109, 3) = 50
        SezioniAcciaio(109, 4) = 6
        SezioniAcciaio(109, 5) = 8.5
        SezioniAcciaio(109, 6) = 8.5
        SezioniAcciaio(109, 7) = 4.5
        SezioniAcciaio(109, 8) = 13.5
        SezioniAcciaio(109, 9) = 206
        ' Modulus check: 206 / 5 = 41.2.
        SezioniAcciaio(109, 10) = 41.2
        SezioniAcciaio(109, 11) = 49
        ' iy check: sqrt(206 / 13.5) = sqrt(15.26) = 3.91.
        SezioniAcciaio(109, 12) = 3.91
        SezioniAcciaio(109, 13) = 29.3
        SezioniAcciaio(109, 14) = 8.49
        SezioniAcciaio(109, 15) = 16.2
        ' iz check: sqrt(29.3 / 13.5) = sqrt(2.17) = 1.47.
        SezioniAcciaio(109, 16) = 1.47
        SezioniAcciaio(109, 17) = 2.81
        SezioniAcciaio(109, 18) = 0.41
        SezioniAcciaio(109, 19) = 15.5

        'UPN 120
        '-------------------------
        SezioniAcciaio(110, 0) = "UPN 120"
        ' Weight check: 17 x 0.785 = 13.35, stored as 13.4.
        SezioniAcciaio(110, 1) = 13.4
        SezioniAcciaio(110, 2) = 120
        SezioniAcciaio(110, 3) = 55
        SezioniAcciaio(110, 4) = 7
        SezioniAcciaio(110, 5) = 9
        SezioniAcciaio(110, 6) = 9
        SezioniAcciaio(110, 7) = 4.5
        SezioniAcciaio(110, 8) = 17
        SezioniAcciaio(110, 9) = 364
        ' Modulus check: 364 / 6 = 60.67, stored as 60.7.
        SezioniAcciaio(110, 10) = 60.7
        SezioniAcciaio(110, 11) = 72.6
        ' iy check: sqrt(364 / 17) = sqrt(21.41) = 4.63 against 4.62.
        SezioniAcciaio(110, 12) = 4.62
        SezioniAcciaio(110, 13) = 43.2
        SezioniAcciaio(110, 14) = 11.1
        SezioniAcciaio(110, 15) = 21.2
        SezioniAcciaio(110, 16) = 1.59
        SezioniAcciaio(110, 17) = 4.15
        SezioniAcciaio(110, 18) = 0.9
        SezioniAcciaio(110, 19) = 16

        'UPN 140
        '------------------------
        SezioniAcciaio(111, 0) = "UPN 140"
        ' Weight check: 20.4 x 0.785 = 16.01, stored as 16.
        SezioniAcciaio(111, 1) = 16
        SezioniAcciaio(111, 2) = 140
        SezioniAcciaio(111, 3) = 60
        SezioniAcciaio(111, 4) = 7
        SezioniAcciaio(111, 5) = 10
        SezioniAcciaio(111, 6) = 10
        SezioniAcciaio(111, 7) = 5
        SezioniAcciaio(111, 8) = 20.4
        SezioniAcciaio(111, 9) = 605
        ' Modulus check: 605 / 7 = 86.43, stored as 86.4.
        SezioniAcciaio(111, 10) = 86.4
        SezioniAcciaio(111, 11) = 103
        SezioniAcciaio(111, 12) = 5.45
        SezioniAcciaio(111, 13) = 62.7
        SezioniAcciaio(111, 14) = 14.8
        SezioniAcciaio(111, 15) = 28.3
        SezioniAcciaio(111, 16) = 1.75
        SezioniAcciaio(111, 17) = 5.68
        SezioniAcciaio(111, 18) = 1.8
        SezioniAcciaio(111, 19) = 17.5

        'UPN 160
        '---------------------
        SezioniAcciaio(112, 0) = "UPN 160"
        ' Weight check: 24 x 0.785 = 18.84, stored as 18.8.
        SezioniAcciaio(112, 1) = 18.8
        SezioniAcciaio(112, 2) = 160
        SezioniAcciaio(112, 3) = 65
        SezioniAcciaio(112, 4) = 7.5
        SezioniAcciaio(112, 5) = 10.5
        SezioniAcciaio(112, 6) = 10.5
        SezioniAcciaio(112, 7) = 5.5
        SezioniAcciaio(112, 8) = 24
        SezioniAcciaio(112, 9) = 925
        ' Modulus check: 925 / 8 = 115.6, stored as 116.
        SezioniAcciaio(112, 10) = 116
        SezioniAcciaio(112, 11) = 138
        SezioniAcciaio(112, 12) = 6.21
        SezioniAcciaio(112, 13) = 85.3
        SezioniAcciaio(112, 14) = 18.3
        SezioniAcciaio(112, 15) = 35.2
        SezioniAcciaio(112, 16) = 1.89
        SezioniAcciaio(112, 17) = 7.39
        SezioniAcciaio(112, 18) = 3.26
        SezioniAcciaio(112, 19) = 18.4

        'UPN 180
        '------------------------
        SezioniAcciaio(113, 0) = "UPN 180"
        ' Weight check: 28 x 0.785 = 21.98, stored as 22.
        SezioniAcciaio(113, 1) = 22
        SezioniAcciaio(113, 2) = 180
        SezioniAcciaio(113, 3) = 70
        SezioniAcciaio(113, 4) = 8
        SezioniAcciaio(113, 5) = 11
        SezioniAcciaio(113, 6) = 11
        SezioniAcciaio(113, 7) = 5.5
        SezioniAcciaio(113, 8) = 28
        SezioniAcciaio(113, 9) = 1350
        ' Modulus check: 1350 / 9 = 150.
        SezioniAcciaio(113, 10) = 150
        SezioniAcciaio(113, 11) = 179
        ' iy check: sqrt(1350 / 28) = sqrt(48.21) = 6.94 against 6.95.
        SezioniAcciaio(113, 12) = 6.95
        SezioniAcciaio(113, 13) = 114
        SezioniAcciaio(113, 14) = 22.4
        SezioniAcciaio(113, 15) = 42.9
        SezioniAcciaio(113, 16) = 2.02
        SezioniAcciaio(113, 17) = 9.55
        SezioniAcciaio(113, 18) = 5.57
        SezioniAcciaio(113, 19) = 19.2

        'UPN 200
        '-------------------
        SezioniAcciaio(114, 0) = "UPN 200"
        ' Weight check: 32.2 x 0.785 = 25.28, stored as 25.3.
        SezioniAcciaio(114, 1) = 25.3
        SezioniAcciaio(114, 2) = 200
        SezioniAcciaio(114, 3) = 75
        SezioniAcciaio(114, 4) = 8.5
        SezioniAcciaio(114, 5) = 11.5
        SezioniAcciaio(114, 6) = 11.5
        SezioniAcciaio(114, 7) = 6
        SezioniAcciaio(114, 8) = 32.2
        SezioniAcciaio(114, 9) = 1910
        ' Modulus check: 1910 / (20 / 2) = 191.
        SezioniAcciaio(114, 10) = 191
        SezioniAcciaio(114, 11) = 228
        SezioniAcciaio(114, 12) = 7.7
        ' Weak-axis edge distance: 148 / 27 = 5.48 cm, against b / 2 = 3.75 cm, the same channel
        ' effect as in the UPN 80 row.
        SezioniAcciaio(114, 13) = 148
        SezioniAcciaio(114, 14) = 27
        SezioniAcciaio(114, 15) = 51.8
        SezioniAcciaio(114, 16) = 2.14
        SezioniAcciaio(114, 17) = 11.9
        SezioniAcciaio(114, 18) = 9.07
        SezioniAcciaio(114, 19) = 20.1

        'UPN 220
        '---------------------
        SezioniAcciaio(115, 0) = "UPN 220"
        ' Weight check: 37.4 x 0.785 = 29.36, stored as 29.4.
        SezioniAcciaio(115, 1) = 29.4
        SezioniAcciaio(115, 2) = 220
        SezioniAcciaio(115, 3) = 80
        SezioniAcciaio(115, 4) = 9
        SezioniAcciaio(115, 5) = 12.5
        SezioniAcciaio(115, 6) = 12.5
        SezioniAcciaio(115, 7) = 6.5
        SezioniAcciaio(115, 8) = 37.4
        SezioniAcciaio(115, 9) = 2690
        ' Modulus check: 2690 / 11 = 244.5, stored as 245.
        SezioniAcciaio(115, 10) = 245
        SezioniAcciaio(115, 11) = 292
        SezioniAcciaio(115, 12) = 8.48
        SezioniAcciaio(115, 13) = 197
        SezioniAcciaio(115, 14) = 33.6
        SezioniAcciaio(115, 15) = 64.1
        SezioniAcciaio(115, 16) = 2.3
        SezioniAcciaio(115, 17) = 16
        SezioniAcciaio(115, 18) = 14.6
        SezioniAcciaio(115, 19) = 21.4

        'UPN 240
        '----------------------
        SezioniAcciaio(116, 0) = "UPN 240"
        ' Weight check: 42.3 x 0.785 = 33.21, stored as 33.2.
        SezioniAcciaio(116, 1) = 33.2
        SezioniAcciaio(116, 2) = 240
        SezioniAcciaio(116, 3) = 85
        SezioniAcciaio(116, 4) = 9.5
        SezioniAcciaio(116, 5) = 13
        SezioniAcciaio(116, 6) = 13
        SezioniAcciaio(116, 7) = 6.5
        SezioniAcciaio(116, 8) = 42.3
        SezioniAcciaio(116, 9) = 3600
        ' Modulus check: 3600 / 12 = 300.
        SezioniAcciaio(116, 10) = 300
        SezioniAcciaio(116, 11) = 358
        SezioniAcciaio(116, 12) = 9.22
        SezioniAcciaio(116, 13) = 248
        SezioniAcciaio(116, 14) = 39.6
        SezioniAcciaio(116, 15) = 75.7
        SezioniAcciaio(116, 16) = 2.42
        SezioniAcciaio(116, 17) = 19.7
        SezioniAcciaio(116, 18) = 22.1
        SezioniAcciaio(116, 19) = 22.3

        'UPN 260
        '---------------------
        SezioniAcciaio(117, 0) = "UPN 260"
        ' Weight check: 48.3 x 0.785 = 37.92, stored as 37.9.
        SezioniAcciaio(117, 1) = 37.9
        SezioniAcciaio(117, 2) = 260
        SezioniAcciaio(117, 3) = 90
        SezioniAcciaio(117, 4) = 10
        SezioniAcciaio(117, 5) = 14
        SezioniAcciaio(117, 6) = 14
        SezioniAcciaio(117, 7) = 7
        SezioniAcciaio(117, 8) = 48.3
        SezioniAcciaio(117, 9) = 4820
        ' Modulus check: 4820 / 13 = 370.8, stored as 371.
        SezioniAcciaio(117, 10) = 371
        SezioniAcciaio(117, 11) = 442
        SezioniAcciaio(117, 12) = 9.99
        SezioniAcciaio(117, 13) = 317
        SezioniAcciaio(117, 14) = 47.7
        SezioniAcciaio(117, 15) = 91.6
        SezioniAcciaio(117, 16) = 2.56
        SezioniAcciaio(117, 17) = 25.5
        SezioniAcciaio(117, 18) = 33.3
        SezioniAcciaio(117, 19) = 23.6

        'UPN 280
        '----------------------
        SezioniAcciaio(118, 0) = "UPN 280"
        ' Weight check: 53.3 x 0.785 = 41.84, stored as 41.8.
        SezioniAcciaio(118, 1) = 41.8
        SezioniAcciaio(118, 2) = 280
        SezioniAcciaio(118, 3) = 95
        SezioniAcciaio(118, 4) = 10
        SezioniAcciaio(118, 5) = 15
        SezioniAcciaio(118, 6) = 15
        SezioniAcciaio(118, 7) = 7.5
        SezioniAcciaio(118, 8) = 53.3
        SezioniAcciaio(118, 9) = 6280
        ' Modulus check: 6280 / 14 = 448.6, stored as 448.
        SezioniAcciaio(118, 10) = 448
        SezioniAcciaio(118, 11) = 532
        SezioniAcciaio(118, 12) = 10.9
        SezioniAcciaio(118, 13) = 399
        SezioniAcciaio(118, 14) = 57.2
        SezioniAcciaio(118, 15) = 109
        SezioniAcciaio(118, 16) = 2.74
        SezioniAcciaio(118, 17) = 31
        SezioniAcciaio(118, 18) = 48.5
        SezioniAcciaio(118, 19) = 25.3

        'UPN 300
        '--------------------
        SezioniAcciaio(119, 0) = "UPN 300"
        ' Weight check: 58.8 x 0.785 = 46.16, stored as 46.2.
        SezioniAcciaio(119, 1) = 46.2
        SezioniAcciaio(119, 2) = 300
        SezioniAcciaio(119, 3) = 100
        SezioniAcciaio(119, 4) = 10
        SezioniAcciaio(119, 5) = 16
        SezioniAcciaio(119, 6) = 16
        SezioniAcciaio(119, 7) = 8
        SezioniAcciaio(119, 8) = 58.8
        SezioniAcciaio(119, 9) = 8030
        ' Modulus check: 8030 / 15 = 535.3, stored as 535.
        SezioniAcciaio(119, 10) = 535
        SezioniAcciaio(119, 11) = 632
        ' iy check: sqrt(8030 / 58.8) = sqrt(136.6) = 11.69, stored as 11.7.
        SezioniAcciaio(119, 12) = 11.7
        SezioniAcciaio(119, 13) = 495
        SezioniAcciaio(119, 14) = 67.8
        SezioniAcciaio(119, 15) = 130
        SezioniAcciaio(119, 16) = 2.9
        SezioniAcciaio(119, 17) = 37.4
        SezioniAcciaio(119, 18) = 69.1
        SezioniAcciaio(119, 19) = 27

        'UPN 320
        '---------------------
        SezioniAcciaio(120, 0) = "UPN 320"
        ' Weight check: 75.8 x 0.785 = 59.50. The web goes to 14 mm from the 10 mm of UPN 300
        ' while b stays at 100 mm, which is why A rises from 58.8 to 75.8 cm2.
        SezioniAcciaio(120, 1) = 59.5
        SezioniAcciaio(120, 2) = 320
        SezioniAcciaio(120, 3) = 100
        SezioniAcciaio(120, 4) = 14
        SezioniAcciaio(120, 5) = 17.5
        SezioniAcciaio(120, 6) = 17.5
        SezioniAcciaio(120, 7) = 8.75
        SezioniAcciaio(120, 8) = 75.8
        SezioniAcciaio(120, 9) = 10870
        ' Modulus check: 10870 / 16 = 679.4, stored as 679.
        SezioniAcciaio(120, 10) = 679
        SezioniAcciaio(120, 11) = 826
        SezioniAcciaio(120, 12) = 12.1
        SezioniAcciaio(120, 13) = 597
        SezioniAcciaio(120, 14) = 80.6
        SezioniAcciaio(120, 15) = 152
        SezioniAcciaio(120, 16) = 2.81
        SezioniAcciaio(120, 17) = 66.7
        SezioniAcciaio(120, 18) = 96.1
        SezioniAcciaio(120, 19) = 26

        'UPN 350
        '---------------------
        SezioniAcciaio(121, 0) = "UPN 350"
        ' Weight check: 77.3 x 0.785 = 60.68, stored as 60.6.
        SezioniAcciaio(121, 1) = 60.6
        SezioniAcciaio(121, 2) = 350
        SezioniAcciaio(121, 3) = 100
        SezioniAcciaio(121, 4) = 14
        SezioniAcciaio(121, 5) = 16
        SezioniAcciaio(121, 6) = 16
        SezioniAcciaio(121, 7) = 8
        SezioniAcciaio(121, 8) = 77.3
        SezioniAcciaio(121, 9) = 12840
        ' Modulus check with h = 35 cm: 12840 / 17.5 = 733.7, stored as 734.
        SezioniAcciaio(121, 10) = 734
        SezioniAcciaio(121, 11) = 918
        SezioniAcciaio(121, 12) = 12.9
        SezioniAcciaio(121, 13) = 570
        SezioniAcciaio(121, 14) = 75
        SezioniAcciaio(121, 15) = 143
        SezioniAcciaio(121, 16) = 2.72
        SezioniAcciaio(121, 17) = 61.2
        SezioniAcciaio(121, 18) = 114
        SezioniAcciaio(121, 19) = 24

        'UPN 380
        '---------------------
        SezioniAcciaio(122, 0) = "UPN 380"
        ' Weight check: 80.4 x 0.785 = 63.11, stored as 63.1.
        SezioniAcciaio(122, 1) = 63.1
        SezioniAcciaio(122, 2) = 380
        SezioniAcciaio(122, 3) = 102
        SezioniAcciaio(122, 4) = 13.5
        SezioniAcciaio(122, 5) = 16
        SezioniAcciaio(122, 6) = 16
        SezioniAcciaio(122, 7) = 8
        SezioniAcciaio(122, 8) = 80.4
        SezioniAcciaio(122, 9) = 15760
        ' Modulus check: 15760 / 19 = 829.5, stored as 829.
        SezioniAcciaio(122, 10) = 829
        SezioniAcciaio(122, 11) = 1014
        SezioniAcciaio(122, 12) = 14
        SezioniAcciaio(122, 13) = 615
        SezioniAcciaio(122, 14) = 78.7
        SezioniAcciaio(122, 15) = 148
        SezioniAcciaio(122, 16) = 2.77
        SezioniAcciaio(122, 17) = 59.1
        SezioniAcciaio(122, 18) = 146
        SezioniAcciaio(122, 19) = 23.8

        'UPN 400
        '---------------------
        SezioniAcciaio(123, 0) = "UPN 400"
        ' Weight check: 91.5 x 0.785 = 71.83, stored as 71.8.
        SezioniAcciaio(123, 1) = 71.8
        SezioniAcciaio(123, 2) = 400
        SezioniAcciaio(123, 3) = 110
        SezioniAcciaio(123, 4) = 14
        SezioniAcciaio(123, 5) = 18
        SezioniAcciaio(123, 6) = 18
        SezioniAcciaio(123, 7) = 9
        SezioniAcciaio(123, 8) = 91.5
        SezioniAcciaio(123, 9) = 20350
        ' Modulus check: 20350 / 20 = 1017.5 against 1020.
        SezioniAcciaio(123, 10) = 1020
        SezioniAcciaio(123, 11) = 1240
        ' iy check: sqrt(20350 / 91.5) = sqrt(222.4) = 14.91, stored as 14.9.
        SezioniAcciaio(123, 12) = 14.9
        SezioniAcciaio(123, 13) = 846
        SezioniAcciaio(123, 14) = 102
        SezioniAcciaio(123, 15) = 190
        SezioniAcciaio(123, 16) = 3.04
        SezioniAcciaio(123, 17) = 81.6
        SezioniAcciaio(123, 18) = 221
        ' Row 123 is the last row this sub writes. Any higher row is left as it was, which decides
        ' where the scan below stops.
        SezioniAcciaio(123, 19) = 26.5

        ' In VB.NET the single As Integer applies to all five names.
        Dim N_I, N_A, Nn, Nk, nu As Integer

        ' The guard comes after the table writes. The table is therefore refilled on every call,
        ' and only the list fill is skipped, which keeps repeated calls from adding every
        ' designation again. Nothing here clears the flag, so a list emptied elsewhere stays empty
        ' unless the flag is reset too.
        If SpiaCompilaSezioniIPEHE Then Exit Sub

        ' Starting at 1 leaves header row 0 out of both the scan and the list.
        nu = 1
        ' This is the highest row index of the first dimension. For a table declared as (123, 19),
        ' Nn is 123.
        Nn = UBound(SezioniAcciaio, 1)

        ' This finds the first row whose weight cell is empty. Rows after that gap are never
        ' listed, so a new profile must go in a contiguous row with column 1 set. If no row is
        ' empty, the For loop ends with N_I = Nn + 1.
        For N_I = nu To Nn
            ' An empty string also compares equal to Nothing with =, so a weight cell holding ""
            ' ends the scan just as an unset one does.
            If SezioniAcciaio(N_I, 1) = Nothing Then
                ' Exit For leaves N_I on the first row with an empty weight cell, and the line
                ' after the loop turns that into the last filled row. A row left empty partway
                ' down the table would cut off everything below it, for example every UPN row if
                ' the gap were above row 94.
                Exit For
            End If
        Next

        ' This is the last filled row. With no gap it equals Nn; with row 124 unset it is 123.
        Nk = N_I - 1

        ' Rows are listed in table order with no sorting, so the list order changes only when rows
        ' are moved.
        For N_A = nu To Nk

            ' The match is on the exact text "designation", with no trimming, so a header row
            ' spelled any other way is listed as a profile.
            If SezioniAcciaio(N_A, 0) = "designation" Then
                ' Continue For skips only the Add, not the rest of the loop. With the rows written
                ' above, this drops rows 25, 50 and 93, so when the scan ends at row 123 the list
                ' gets 120 entries. Row 0 never reaches this test because the loop starts at nu =
                ' 1.
                Continue For
            End If

            ' The list holds only the designation, so a list index is not a row index. Rows 1 to
            ' 24 become entries 0 to 23, header row 25 is skipped, and HE 100 B in row 26 becomes
            ' entry 24. The profile designations written above are all distinct, so a name taken
            ' from the list matches one row in column 0.
            PRINCIPALE.ComboBoxProfiliIPEHE.Items.Add(SezioniAcciaio(N_A, 0))

        Next

        ' The flag is set only after every Add has run. If an Add throws, the flag stays False,
        ' and the next call adds the whole list again on top of the entries already added.
        SpiaCompilaSezioniIPEHE = True

    End Sub

End Module
