''' <summary>
''' Does spherical astronomy on right ascension and declination, with RA in hours and declination in
''' degrees unless noted. Positions are turned into unit vectors on the sphere by _equ2usr, turned
''' by 3x3 rotation matrices through _identmat, _vecmult and _rotusr, and turned back by _usr2equ.
''' EquDist2 and SphDist give the angular separation by two formulas. PositionAngle gives the
''' bearing from one point to another. EquOffset shifts a position by arcminute offsets. RangeTime
''' and RangeAngle fold results into 0..24 hours or a chosen 360-degree window.
''' </summary>
Public Class CalcoloDistanzaEQU

    'Planetary Position Conversion

    ' Matrix and vector routines

    'Create an empty 3x3 matrix
    Public Shared Function _mkmat() As Double(,)
        Return New Double(2, 2) {}
    End Function

    'Change a matrix into one that represents no rotation
    Public Shared Sub _identmat(ByRef mat As Double(,))
        ' The matrix is filled in place; callers reuse one matrix and reset it before each
        ' rotation.
        Dim i As Integer, j As Integer
        For i = 0 To 2
            For j = 0 To 2
                mat(i, j) = CDbl(IIf(i = j, 1.0R, 0.0R))
            Next j
        Next i
    End Sub

    'Matrix-Vector multiply for 3x3 matrices
    Public Shared Function _vecmult(ByVal rm As Double(,), ByVal v As Double()) As Double()
        ' Row-by-column product: element i is the dot product of row i of rm with v; angles here
        ' are in radians.
        Dim i As Integer, j As Integer
        Dim vect As Double() = New Double(2) {}
        For i = 0 To 2
            vect(i) = 0.0
            For j = 0 To 2
                vect(i) += rm(i, j) * v(j)
            Next j
        Next i
        Return vect
    End Function

    ' Rotation routines

    'Rotate a USR position vector
    Public Shared Function _rotusr(ByVal v As Double(), ByVal a As Double, _
            ByVal da As Double, ByVal dd As Double) As Double()
        ' Copies the input so the caller's vector is not changed. The first matrix turns the point
        ' to RA 0; the second adds dd to its declination; the third turns it to RA a+da, giving RA
        ' a+da and declination d+dd.
        Dim vn As Double() = New Double(2) {v(0), v(1), v(2)}
        Dim _rm As Double(,) = _mkmat()
        Dim sa, ca As Double
        sa = CDbl(Math.Sin(a))
        ca = CDbl(Math.Cos(a))
        _identmat(_rm)
        _rm(0, 0) = ca
        _rm(0, 1) = sa
        _rm(1, 0) = -sa
        _rm(1, 1) = ca
        vn = _vecmult(_rm, vn)
        ' undo declination first
        sa = CDbl(Math.Sin(dd))
        ca = CDbl(Math.Cos(dd))
        _identmat(_rm)
        _rm(0, 0) = ca
        _rm(0, 2) = -sa
        _rm(2, 0) = sa
        _rm(2, 2) = ca
        vn = _vecmult(_rm, vn)
        ' undo the RA
        sa = CDbl(Math.Sin(-a - da))
        ca = CDbl(Math.Cos(-a - da))
        _identmat(_rm)
        _rm(0, 0) = ca
        _rm(0, 1) = sa
        _rm(1, 0) = -sa
        _rm(1, 1) = ca
        vn = _vecmult(_rm, vn)
        Return vn
    End Function

    Public Shared Function _usr2equ(ByVal v As Double()) As Double()
        Dim r As Double, ra As Double, dec As Double, vn As Double()
        ' r is the length of the projection onto the equatorial plane, which is cos(dec) for a
        ' unit vector.
        r = CDbl(Math.Sqrt(v(0) * v(0) + v(1) * v(1)))
        vn = New Double(1) {}
        ' only if |x| + |y| != 0
        If r <> 0.0R Then
            ' Atan2 returns -pi..pi, so RA can come out negative; EquOffset folds it into range
            ' afterwards.
            ra = Math.Atan2(v(1), v(0))
            vn(0) = ra
        Else
            vn(0) = 0.0R
        End If
        ' only if |z| != 0 
        If v(2) <> 0.0R Then
            dec = Math.Atan2(v(2), r)
            vn(1) = dec
        Else
            vn(1) = 0.0R
        End If
        Return vn
    End Function
    Public Shared Function RangeTime(ByVal vall As Double) As Double
        ' Adds or subtracts whole days: -3 becomes 21 and 25 becomes 1; the result is always in
        ' [0, 24).
        Dim tim = vall
        While (tim < 0.0R)
            tim += 24.0R
        End While

        While (tim >= 24.0R)
            tim -= 24.0R
        End While
        Return tim
    End Function

    'Convert equatorial to unit-sphere (USR) coordinates
    Public Shared Function _equ2usr(ByVal a As Double, ByVal d As Double) As Double()
        ' Angles are in radians; the result is a unit vector, with z pointing to the pole and x to
        ' RA 0.
        Dim v As Double() = New Double(2) {}
        Dim cd As Double = CDbl(Math.Cos(d))
        v(0) = CDbl(Math.Cos(a)) * cd
        v(1) = CDbl(Math.Sin(a)) * cd
        v(2) = CDbl(Math.Sin(d))
        Return v
    End Function

    'Numerically stable form of angular distance between two points on a sphere
    Public Shared Function EquDist2(ByVal a1 As Double, ByVal d1 As Double, ByVal a2 As Double, ByVal d2 As Double) As Double
        Dim d As Double, s As Double, sind As Double
        Dim i As Integer
        Dim rad As Double = Math.PI / 180.0R
        Dim deg As Double = 180.0R / Math.PI

        ' RA comes in hours and is scaled by 15 into degrees, then into radians; declination comes
        ' in degrees.
        Dim ra1 As Double = 15.0R * rad * a1
        Dim ra2 As Double = 15.0R * rad * a2
        Dim dd1 As Double = rad * d1
        Dim dd2 As Double = rad * d2

        Dim vect1 As Double() = _equ2usr(ra1, dd1)
        Dim vect2 As Double() = _equ2usr(ra2, dd2)

        s = 0.0
        For i = 0 To 2
            d = vect1(i) - vect2(i)
            s += d * d
        Next i
        ' s is the squared chord divided by 4, which equals sin squared of half the separation.
        ' Two points 90 degrees apart have a squared chord of 2, so s = 0.5, and atan2(sqrt 0.5,
        ' sqrt 0.5) = 45 degrees, which doubles to 90. Max(0, ...) keeps rounding from taking the
        ' square root of a negative number.
        s /= 4.0
        sind = 1.0R - s
        Return _
             2.0R * deg * Math.Atan2(Math.Sqrt(s), Math.Sqrt([Math].Max(0.0R, sind)))
    End Function

    'Angular distance in degrees between two positions on the sphere
    Public Shared Function SphDist(ByVal a1 As Double, ByVal d1 As Double, ByVal a2 As Double, ByVal d2 As Double) As Double
        Dim dis As Double
        Dim ac As Double, bc As Double, cd As Double, bd As Double
        Dim sa As Double, sb As Double, sc As Double, sd As Double
        Dim ca As Double, cb As Double, cc As Double, cd2 As Double
        Dim sas As Double, sbs As Double, cbcc As Double, cbcd As Double
        Dim x As Double, y As Double, z As Double
        Dim rad As Double = Math.PI / 180.0R
        Dim deg As Double = 180.0R / Math.PI

        ' Unlike EquDist2, both RA arguments here are in degrees, not hours.
        ac = rad * a1
        bc = rad * a2
        cd = rad * d1
        bd = rad * d2

        sa = CDbl(Math.Sin(ac))
        sb = CDbl(Math.Sin(bc))
        sc = CDbl(Math.Sin(cd))
        sd = CDbl(Math.Sin(bd))

        ca = CDbl(Math.Cos(ac))
        cb = CDbl(Math.Cos(bc))
        cc = CDbl(Math.Cos(cd))
        cd2 = CDbl(Math.Cos(bd))

        sas = cc * ca
        sbs = cd2 * cb
        cbcc = cc * sa
        cbcd = cd2 * sb
        x = sc
        y = sd

        ' z is the cosine of the separation, the dot product of the two unit vectors; clamping
        ' keeps Acos defined when rounding pushes it just past plus or minus 1.
        z = sas * sbs + cbcc * cbcd + x * y
        If z > 1.0R Then
            z = 1.0R
        End If
        If z < -1.0R Then
            z = -1.0R
        End If
        dis = deg * Math.Acos(z)
        Return dis
    End Function
    Public Shared Function EquDist(ByVal a1 As Double, ByVal d1 As Double, ByVal a2 As Double, ByVal d2 As Double) As Double
        ' Converts hour RA into degrees for SphDist: 1 hour becomes 15 degrees.
        Return CalcoloDistanzaEQU.SphDist(a1 * 15, d1, a2 * 15, d2)
    End Function

    Public Shared Function RangeAngle(ByVal vall As Double, ByVal lo As Double, ByVal hi As Double) As Double
        ' Moves the angle by whole turns into [lo, hi): with lo 0 and hi 360, -30 becomes 330 and
        ' 370 becomes 10.
        Dim angle = vall
        While (angle < lo)
            angle += 360.0R
        End While

        While (angle >= hi)
            angle -= 360.0R
        End While

        Return angle
    End Function

    'Angle between two positions
    Public Shared Function PositionAngle(ByVal ra1 As Double, ByVal dec1 As Double, ByVal ra2 As Double, ByVal dec2 As Double) As Double
        Dim pa As Double
        Dim x As Double
        Dim cd1 As Double, sd1 As Double, cd2 As Double, sd2 As Double
        Dim rad As Double = Math.PI / 180.0R
        Dim deg As Double = 180.0R / Math.PI

        ' RA comes in hours and declination in degrees; the result is in degrees, in [0, 360).
        Dim dRA As Double = 15.0R * rad * ra1
        Dim dRA2 As Double = 15.0R * rad * ra2
        Dim dD1 As Double = rad * dec1
        Dim dD2 As Double = rad * dec2

        Dim t As Double = dRA2 - dRA
        sd2 = CDbl(Math.Sin(t) * Math.Cos(dD2))
        cd1 = CDbl(Math.Sin(dD2) * Math.Cos(dD1))
        sd1 = CDbl(Math.Cos(dD2) * Math.Sin(dD1) * Math.Cos(t))
        x = cd1 - sd1

        ' When both atan2 arguments are zero, as for identical points, the angle is set to 0.
        If ((x <> 0.0R) Or (sd2 <> 0.0R)) Then
            pa = Math.Atan2(sd2, x)
        Else
            pa = 0.0R
        End If
        Return CalcoloDistanzaEQU.RangeAngle(deg * pa, 0.0R, 360.0R)
    End Function

    'Offsets RA/Dec given dRA, dDec in arcminutes
    Public Shared Function EquOffset(ByVal a As Double, ByVal d As Double, ByVal da As Double, ByVal dd As Double) As Double()
        Dim v1 As Double(), vRot As Double(), v3 As Double()
        Dim rad As Double = Math.PI / 180.0R
        Dim deg As Double = 180.0R / Math.PI

        ' RA is in hours and declination in degrees, while the offsets da and dd are in arcminutes
        ' and are turned into radians below.
        Dim ra1 As Double = 15.0R * rad * a
        Dim dec1 As Double = rad * d

        v1 = _equ2usr(ra1, dec1)
        Dim dRA As Double = da * rad / 60.0
        Dim dDec As Double = dd * rad / 60.0
        vRot = _rotusr(v1, ra1, dRA, dDec)

        v3 = _usr2equ(vRot)
        ' RA goes from radians back to hours and is folded into [0, 24); declination goes back to
        ' degrees.
        v3(0) *= deg / 15.0R
        v3(0) = CalcoloDistanzaEQU.RangeTime(v3(0))
        v3(1) *= deg
        Return v3
    End Function

End Class
