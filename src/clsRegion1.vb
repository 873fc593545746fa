''' <summary>
''' Class contains all needed variables for the Region1
''' of allmost all functions as a public variables
''' </summary>
''' <remarks></remarks>
Public Class clsRegion1
    ''' <summary>
    ''' Exponent column of the Region 1 terms, read in step with Ji and ni by index. Slot 0 holds -1
    ''' only as filler, so the 34 real terms sit at 1 to 34 and loops must start at 1.
    ''' </summary>
    Public Ii As Integer() = {-1,
        0, 0, 0, 0, 0, 0, 0, 0, 1, 1, 1, 1, 1, 1, 2, 2, 2, 2, 2, 3, 3,
        3, 4, 4, 4, 5, 8, 8, 21, 23, 29, 30, 31, 32}

    ''' <summary>
    ''' Second exponent column, the same length as Ii and ni. Values as low as -41 mean the base
    ''' they are applied to must not be zero.
    ''' </summary>
    Public Ji As Integer() = {-1,
        -2, -1, 0, 1, 2, 3, 4, 5, -9, -7, -1, 0, 1, 3, -3, 0, 1, 3, 17, -4, 0, 6,
        -5, -2, 10, -8, -11, -6, -29, -31, -38, -39, -40, -41}

    ''' <summary>
    ''' Each coefficient is a mantissa times a power of ten. The ^ operator yields a Double, and the
    ''' products are evaluated each time a clsRegion1 is created.
    ''' </summary>
    Public ni As Double() = {-1,
        0.14632971213167 * (10 ^ 0),
        -0.84548187169114 * (10 ^ 0),
        -0.37563603672040 * (10 ^ 1),
        0.33855169168385 * (10 ^ 1),
        -0.95791963387872 * (10 ^ 0),
        0.15772038513228 * (10 ^ 0),
        -0.16616417199501 * (10 ^ -1),
        0.81214629983568 * (10 ^ -3),
        0.28319080123804 * (10 ^ -3),
        -0.60706301565874 * (10 ^ -3),
        -0.18990068218419 * (10 ^ -1),
        -0.32529748770505 * (10 ^ -1),
        -0.21841717175414 * (10 ^ -1),
        -0.52838357969930 * (10 ^ -4),
        -0.47184321073267 * (10 ^ -3),
        -0.30001780793026 * (10 ^ -3),
        0.47661393906987 * (10 ^ -4),
        -0.44141845330846 * (10 ^ -5),
        -0.72694996297594 * (10 ^ -15),
        -0.31679644845054 * (10 ^ -4),
        -0.28270797985312 * (10 ^ -5),
        -0.85205128120103 * (10 ^ -9),
        -0.22425281908000 * (10 ^ -5),
        -0.65171222895600 * (10 ^ -6),
        -0.14341729937924 * (10 ^ -12),
        -0.40516996860117 * (10 ^ -6),
        -0.12734301741641 * (10 ^ -8),
        -0.17424871230634 * (10 ^ -9),
        -0.68762131295531 * (10 ^ -18),
        0.14478307828521 * (10 ^ -19),
        0.26335781662795 * (10 ^ -22),
        -0.11947622640071 * (10 ^ -22),
        0.18228094581404 * (10 ^ -23),
        -0.93537087292458 * (10 ^ -25)}

    ''' <summary>
    ''' Region 1 reducing pressure (MPa) and, below, temperature (K). They differ from the critical
    ''' values kept in clsRegion3.
    ''' </summary>
    Public Pst As Double = 16.53
    Public Tst As Double = 1386
End Class
