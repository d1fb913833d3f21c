' Finds stars in a raw image and measures their half-flux diameter. SetImage takes the image and
' keeps an untouched copy of its pixels. The image is then split into square areas whose mean and
' standard deviation give local thresholds. An optional median filter rewrites the image in place,
' and pixels above the threshold and not below any of their eight neighbours become local maxima,
' sorted brightest first. Each maximum seeds a flood fill in a cropped window that yields a
' candidate rectangle, flux and pixel list; overlapping rectangles can be merged, and candidates
' are then centroided, checked for shape and centre offset, given an HFD and collected in Stelle.
' The steps pass results to one another through the public lists and private fields, SetImage
' resets them, and each method catches its own failures, returns False and keeps the message for
' GetLastError.
Imports System.Drawing
Imports StarManager

Public Class StarEngineSTF

    ''' <summary>
    ''' Area thresholds: an area whose standard deviation is under 10 ADU uses 1.5 times its mean;
    ''' otherwise the threshold is the mean plus 2 deviations for maxima and median filtering, or
    ''' the mean plus 1 deviation for cluster segmentation.
    ''' </summary>
    Public Const AREA_STDDEV_MINIMA_IN_ADU As Integer = 10
    Public Const AREA_STDDEV_MININA_PERCENTUALE_MAGGIORAZIONE As Double = 1.5
    Public Const AREA_PERCENTUALE_STDDEV_PER_SOGLIA_CLUSTER As Double = 1.0
    Public Const AREA_PERCENTUALE_STDDEV_PER_SOGLIA_GENERICA As Double = 2.0

    ''' <summary>
    ''' Limits for candidates: the shape value |1 - width/height| must stay under 0.4, and the
    ''' centroid may lie at most 2 pixels and at most 15% of the larger side from the rectangle
    ''' centre before the candidate is marked suspect.
    ''' </summary>
    Public Const STELLE_CANDIDATE_RAPPORTO_FORMA_MASSIMO As Double = 0.4
    Public Const STELLE_CANDIDATE_DISTANZA_CENTRI_ASSOLUTA_PIXEL As Double = 2.0
    Public Const STELLE_CANDIDATE_DISTANZA_CENTRI_RELATIVA_PERCENTUALE As Double = 15.0

    ''' <summary>
    ''' Starting values set by the constructor. SetImage replaces the area size with 96 for images
    ''' wider than 300 pixels and with 300 otherwise, so an image up to 300 pixels wide gets a
    ''' single column of areas.
    ''' </summary>
    Public Const DEFAULT_BORDO_INTERDIZIONE_PIXEL As Integer = 8
    Public Const DEFAULT_MAX_STELLE As Integer = 300
    Public Const DEFAULT_AREA_SIZE_PIXEL As Integer = 96
    Public Const DEFAULT_SMALL_IMAGE_AREA_SIZE_PIXEL As Integer = 300
    Public Const DEFAULT_STAR_CANDIDATE_RECT_FIND_SIZE_PIXEL As Integer = 100

    ''' <summary>
    ''' Order applied to Stelle at the end of GetStarsFromCandidate: FLUX sorts by flux descending,
    ''' and any other value sorts by distance from the image centre ascending.
    ''' </summary>
    Public Enum ORDER_BY_TYPE
        DISTANCE
        FLUX
    End Enum

    ''' <summary>
    ''' Held by SetImage while it swaps images, and passed to the parallel LocalMaximum calls, which
    ''' take it before adding to the shared Massimi list.
    ''' </summary>
    Private zLock As Object = New Object()
    ''' <summary>
    ''' Set only in Catch blocks and never cleared by a later success, so it is meaningful only
    ''' right after a method returned False.
    ''' </summary>
    Private ErrMSG As String
    ''' <summary>
    ''' Held by reference. MedianFilterArea writes filtered values into its Data, so later steps
    ''' that read _Image.Data, such as the centroid and the candidate crops, see filtered pixels.
    ''' </summary>
    Private _Image As RawImageSTF
    ''' <summary>
    ''' Pixel copy taken in SetImage before any filtering; cluster flux and peak, recomputed flux
    ''' and chart profiles read from here rather than from the filtered image.
    ''' </summary>
    Private _ImgArray() As Single
    Private _bordoInterdizioneStelle As Integer   'distanza minima delle stelle dal bordo immagine
    Private _maxnumstar As Integer  'numero massimo di stelle da individuare
    Private _AreaSize As Integer
    Private _ImgCandidateStarSize As Integer 'grandezza del rettangolo di ricerca della stella attorno al massimo locale
    Private _BitPerPixel As Integer
    ''' <summary>
    ''' Set by SetBitPerPixel to 2 raised to the bit depth, for example 65536 for 16 bits;
    ''' GetHistogram sizes its bins from it and charts report it.
    ''' </summary>
    Private _MaxADUCalculated As Integer

    ''' <summary>
    ''' Filled step by step by the methods below. When there is more than one grid area, the last
    ''' element of Aree is the central area added by SplitImageAreaInSquare.
    ''' </summary>
    Public Aree As List(Of Area)           'Definisce le aree su cui calcolare la media e la dev.std
    Public Massimi As List(Of MassimiLocali)   'Definisce i massimi locali individuati
    Public Hist As List(Of Integer)           'Istogramma
    Public StelleCandidate As List(Of StelleCandidateObject)    'Definisce gli oggetti candidati a essere stelle
    Public Stelle As List(Of StelleCandidateObject)          'Definisce gli oggetti riconosciuti come stelle
    ''' <summary>
    ''' Stays 0 until one of the HFD averaging methods runs, and FilterStarsForMeanHFD treats a
    ''' value under 0.1 as not yet computed.
    ''' </summary>
    Public HFDMedio As Double = 0  'Il valore di HFD medio calcolato su tutte le stelle trovate

    ''' <summary>
    ''' Data for plotting one star: a horizontal row of pixel values through the centroid plus the
    ''' star's measures, as filled by GetDataChart.
    ''' </summary>
    Public Class DataChartPoint
        Public CCDWidth, CCDHeight As Integer
        Public imgWidth, imgHeight As Integer 'Larghezza e altezza dell'immagine
        Public puntiX, puntiY As New List(Of Integer) 'Dati nella linea orizzontale intersecante il centroide
        Public xStart, xEnd As Integer 'i punti coordinate X nella curva
        Public CentroideX, CentroideY As Double
        Public confineLeft, confineRight As Integer
        Public background As Double
        Public maxADU As Integer
        Public flux As Double
        Public HFD As Double
        Public Peak As Double
        Public imgBinning As Integer
        Public focPos As Integer
    End Class

    ''' <summary>
    ''' The lists exist from construction on, so every step finds them non-null even before the
    ''' first SetImage.
    ''' </summary>
    Public Sub New()
        InitStorage()
        _bordoInterdizioneStelle = DEFAULT_BORDO_INTERDIZIONE_PIXEL
        _maxnumstar = DEFAULT_MAX_STELLE
        _AreaSize = DEFAULT_AREA_SIZE_PIXEL
        _ImgCandidateStarSize = DEFAULT_STAR_CANDIDATE_RECT_FIND_SIZE_PIXEL
    End Sub

    Private Sub InitStorage()
        Aree = New List(Of Area)
        Massimi = New List(Of MassimiLocali)
        Hist = New List(Of Integer)
        StelleCandidate = New List(Of StelleCandidateObject)
        Stelle = New List(Of StelleCandidateObject)
    End Sub

    Public ReadOnly Property GetLastError As String
        Get
            Return ErrMSG
        End Get
    End Property

    ''' <summary>
    ''' Intensity-weighted centroid over the rectangle, including Right and Bottom. Only pixels
    ''' strictly above BackGround contribute, and the caller passes the segmentation threshold.
    ''' Example: values 0, 10 and 30 at x = 4, 5, 6, with threshold 5, give X = (50 + 180) / 40 =
    ''' 5.75. It returns False when no pixel is above the threshold, and the caller then drops the
    ''' candidate.
    ''' </summary>
    Private Function CalculateCentroidOfStar(ByRef StarCandidate As StelleCandidateObject, ByVal BackGround As Integer) As Boolean
        Dim x0, y0 As Integer
        Dim val As Integer
        Dim ftotal As Double = 0
        Dim f2total As Double = 0
        Dim errqvad As Double = 0

        For y0 = StarCandidate.confini.Top To StarCandidate.confini.Bottom
            For x0 = StarCandidate.confini.Left To StarCandidate.confini.Right

                ' Reads the image that MedianFilterArea may have filtered, whereas flux and peak
                ' come from the unfiltered copy.
                val = _Image.Data(y0 * _Image.Width + x0)
                If val > BackGround Then
                    ftotal = ftotal + (val * x0)
                    f2total = f2total + (val * y0)
                    errqvad = errqvad + val
                End If
            Next
        Next


        If (errqvad = 0) Then
            Return False
        End If

        StarCandidate.centroide.X = ftotal / errqvad
        StarCandidate.centroide.Y = f2total / errqvad

        Return True
    End Function

    ''' <summary>
    ''' Samples a row 2.5 times the rectangle width, centred on the centroid, from the unfiltered
    ''' copy on the row nearest the centroid Y. For a width of 8 that gives 20 samples starting 10
    ''' pixels left of the centroid. Columns outside the image take the star's background, so the
    ''' curve always has the full length.
    ''' </summary>
    Public Function GetDataChart(ByRef stella As StelleCandidateObject) As DataChartPoint

        Dim chartdata As New DataChartPoint

        Try
            'larghezza
            Dim xline As Integer
            Dim xIntersect As Integer
            ' Integer conversion rounds half to even: a width of 5 gives 12.5, which becomes 12
            ' samples.
            Dim confineL As Integer = stella.confini.Width * 2.5
            Dim xFrom As Integer = stella.centroide.X - confineL / 2
            Dim yPoint As Integer = stella.centroide.Y

            For xline = 0 To confineL - 1
                xIntersect = xFrom + xline

                ' Columns left or right of the image keep their X coordinate but get the
                ' background value, so the plot stays aligned with xStart and xEnd.
                If xIntersect < 0 Then
                    chartdata.puntiX.Add(xIntersect)
                    chartdata.puntiY.Add(stella.Background)

                ElseIf xIntersect >= _Image.Width Then
                    chartdata.puntiX.Add(xIntersect)
                    chartdata.puntiY.Add(stella.Background)
                Else
                    chartdata.puntiX.Add(xIntersect)
                    chartdata.puntiY.Add(_ImgArray(yPoint * _Image.Width + xIntersect))
                End If
            Next

            chartdata.imgWidth = _Image.Width
            chartdata.imgHeight = _Image.Height

            chartdata.xStart = xFrom
            chartdata.xEnd = xFrom + confineL

            chartdata.CentroideX = stella.centroide.X
            chartdata.CentroideY = stella.centroide.Y

            chartdata.confineLeft = stella.confini.Left
            chartdata.confineRight = stella.confini.Right

            chartdata.background = stella.Background
            chartdata.maxADU = GetMaxADUCalculated()
            chartdata.flux = stella.flux
            chartdata.HFD = stella.HFD
            chartdata.Peak = stella.Peak

            Return chartdata
        Catch ex As Exception
            ErrMSG = ex.Message
            Return chartdata
        End Try

    End Function

    ''' <summary>
    ''' Fills only the image size; if no image has been set, the access throws and the chart comes
    ''' back with default values.
    ''' </summary>
    Public Function GetLocalFieldDataChart() As DataChartPoint

        Dim chartdata As New DataChartPoint

        Try
            chartdata.imgWidth = _Image.Width
            chartdata.imgHeight = _Image.Height

            Return chartdata
        Catch ex As Exception
            ErrMSG = ex.Message
            Return chartdata
        End Try

    End Function

    ''' <summary>
    ''' Must run before GetHistogram, which makes one bin for each ADU value from 0 up to this
    ''' maximum inclusive, that is 65537 bins for 16 bits.
    ''' </summary>
    Public Function SetBitPerPixel(ByVal BitPerPixel As Integer) As Boolean
        _BitPerPixel = BitPerPixel
        _MaxADUCalculated = Math.Pow(2, BitPerPixel)

        Return True
    End Function

    ''' <summary>
    ''' Must be called before any analysis step. It empties every result list, resets HFDMedio,
    ''' disposes the previous image and keeps the new one by reference, so the engine owns it from
    ''' here on. The pixel copy is taken now, before any filter touches the image, and the area size
    ''' is chosen from the image width.
    ''' </summary>
    Public Function SetImage(ByRef _img As RawImageSTF) As Boolean

        Try
            SyncLock (zLock)
                'svuota lo storage
                Aree.Clear()
                Massimi.Clear()
                Hist.Clear()
                StelleCandidate.Clear()
                Stelle.Clear()

                HFDMedio = 0

                If Not IsNothing(_Image) Then
                    _Image.Dispose()
                    _Image = Nothing
                End If

                _Image = _img

                'copia l'immagine in memoria per l'analisi
                If Not IsNothing(_ImgArray) Then
                    _ImgArray = Nothing
                End If

                ' The copy has exactly the length of the new image data, so indices used on
                ' _Image.Data are valid on _ImgArray too.
                ReDim _ImgArray(_img.Data.Length - 1)

                Array.Copy(_Image.Data, _ImgArray, _Image.Data.Length)


                If _Image.Width > DEFAULT_SMALL_IMAGE_AREA_SIZE_PIXEL Then
                    _AreaSize = DEFAULT_AREA_SIZE_PIXEL
                Else
                    _AreaSize = DEFAULT_SMALL_IMAGE_AREA_SIZE_PIXEL
                End If
            End SyncLock
            Return True
        Catch ex As Exception
            ErrMSG = ex.Message
            Return False
        End Try

    End Function

    Public Function GetMaxADUCalculated() As Integer
        Return _MaxADUCalculated
    End Function

    Public ReadOnly Property ImageCopyArray As Single()
        Get
            Return _ImgArray
        End Get
    End Property

    ''' <summary>
    ''' Builds a grid of areas starting at 1 + border, so every area pixel has a full 3x3
    ''' neighbourhood for the median filter and the maximum search, and ending 2 + border from the
    ''' far edges. Example: width 1000, border 8, size 96 gives starts 9, 105, ..., 969, which is 11
    ''' columns; the last would reach 1064, so its width shrinks to 1000 - 969 - 2 - 8 = 21 and it
    ''' ends at column 989.
    ''' </summary>
    Public Function SplitImageAreaInSquare() As Boolean
        Dim i, j, k As Integer
        Dim xCoorArray As New List(Of Integer)
        Dim yCoorArray As New List(Of Integer)
        Dim xstart As Integer 'inizio del rettangolo
        Dim ystart As Integer 'inizio del rettangolo
        Dim w, h As Integer 'larghezza e altezza del rettangolo


        Try

            'riempie le coordinate lineari x, y che delimitano le aree su cui calcolare la media e la deviazione standard
            For k = 1 + _bordoInterdizioneStelle To (_Image.Width - 2 - _bordoInterdizioneStelle) Step _AreaSize
                xCoorArray.Add(k)
            Next

            For k = 1 + _bordoInterdizioneStelle To (_Image.Height - 2 - _bordoInterdizioneStelle) Step _AreaSize
                yCoorArray.Add(k)
            Next

            'Crea l'array multidimensionale dove immagazzina le nuove aree create
            Aree.Clear()

            For i = 0 To yCoorArray.Count - 1 'per y
                For j = 0 To xCoorArray.Count - 1 'per x
                    xstart = xCoorArray.Item(j)
                    ystart = yCoorArray.Item(i)

                    'genera il rettangolo affinchè l'area cada interamente all'interno dell'immagine
                    If (xstart + _AreaSize - 1) > (_Image.Width - 2 - _bordoInterdizioneStelle) Then
                        'oltrepassa il bordo x, modifica la larghezz
                        w = _Image.Width - xstart - 2 - _bordoInterdizioneStelle
                    Else
                        w = _AreaSize
                    End If

                    If (ystart + _AreaSize - 1) > (_Image.Height - 2 - _bordoInterdizioneStelle) Then
                        'oltrepassa il bordo y, modifica l'altezza
                        h = _Image.Height - ystart - 2 - _bordoInterdizioneStelle
                    Else
                        h = _AreaSize
                    End If

                    ' An area with zero width or height is not created.
                    If (w <> 0 And h <> 0) Then
                        Dim objarea As Area
                        objarea = New Area(xstart, ystart, w, h)
                        Aree.Add(objarea)
                    End If
                Next
            Next

            'aggiunge al centro una area grande 512x512 (penserà il campionamento parallelo a usare queste grandi aree)
            If Aree.Count > 1 Then
                Dim labCenter As Point = New Point(_Image.Width \ 2, _Image.Height \ 2)
                Dim rectCenterBig As Rectangle = New Rectangle(labCenter.X - 256, labCenter.Y - 256, 512, 512)
                Dim rectBorder As Rectangle = New Rectangle(2 + _bordoInterdizioneStelle, 2 + _bordoInterdizioneStelle, _Image.Width - (2 + _bordoInterdizioneStelle) * 2, _Image.Height - (2 + _bordoInterdizioneStelle) * 2)
                rectCenterBig.Intersect(rectBorder)
                Dim areacentrale As New Area(rectCenterBig.Left, rectCenterBig.Top, rectCenterBig.Width, rectCenterBig.Height)
                Aree.Add(areacentrale)
            End If

            Return True
        Catch ex As Exception
            ErrMSG = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds Hist with MaxADU + 1 zeroed bins and counts each pixel of the current image under
    ''' its value, converted to Integer with rounding. A value outside 0..MaxADU falls outside the
    ''' list, the exception is caught and False is returned. It reads _Image.Data, so after
    ''' MedianFilterArea it counts filtered values.
    ''' </summary>
    Public Function GetHistogram() As Boolean
        Dim h As Integer
        Dim i As Integer

        Try

            Dim MaxADU As Integer = GetMaxADUCalculated()

            Hist = New List(Of Integer)
            Hist.Capacity = MaxADU

            For h = 0 To MaxADU
                Hist.Add(0)
            Next

            Dim mEnu As Single() = _Image.Data

            For i = 0 To mEnu.Length - 1
                Dim j As Integer = mEnu(i)
                Hist(j) += 1
            Next

            Return True
        Catch ex As Exception
            ErrMSG = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Merges overlapping candidate rectangles until none overlap. Each pass stops at the first
    ''' overlapping pair (n, m), widens n to the union of both, rates its shape again and flags it
    ''' so GetStarsFromCandidate recomputes its flux and pixel list; m is then removed and the scan
    ''' starts over. A merged candidate keeps the threshold, background and background count of n.
    ''' IntersectsWith treats rectangles that only share an edge as not overlapping.
    ''' </summary>
    Public Sub MinimizzaRettangoli()
        Dim n, m As Integer
        Dim joined As Boolean
        Dim rrect As Rectangle
        Dim rstelle As Rectangle
        Dim rectToRemove As StelleCandidateObject = Nothing

        Do
            joined = False
            'Fa un confronto tutti con tutti per vedere quali rettangoli si sovrappongono
            'quando ne trova uno, genera il nuovo e lo inserisce al posto del primo ceduto, partendo con nuova verifica.
            For n = 1 To StelleCandidate.Count
                rrect = StelleCandidate(n - 1).confini
                For m = 1 To StelleCandidate.Count
                    If (n <> m) Then
                        rstelle = StelleCandidate(m - 1).confini
                        If (rrect.IntersectsWith(rstelle)) Then
                            'c'è intersezione e genera il nuovo rettangolo
                            rectToRemove = StelleCandidate(m - 1)

                            StelleCandidate(n - 1).confini = Rectangle.Union(rrect, rstelle)

                            StelleCandidate(n - 1).CalcolaFormaValidita()
                            StelleCandidate(n - 1).IsRicalcolaFlux = True    'serve a calcolare il flux
                            'sblocca i cicli e ricomincia da capo
                            joined = True
                            Exit For
                        End If
                    End If
                Next

                If joined = True Then Exit For
            Next

            If (Not joined) Then Exit Do
            ' Removal happens after both loops have been left, so the list is never changed while
            ' it is being indexed; Remove finds the candidate by reference.
            StelleCandidate.Remove(rectToRemove)
        Loop
    End Sub

    ''' <summary>
    ''' Plain mean of the HFD of the stars rated OK; with none it sets 0, which also keeps
    ''' FilterStarsForMeanHFD from running.
    ''' </summary>
    Public Sub CalcolaHFDMedioStelle()
        Dim n As Integer = 0
        Dim HFDTotal As Double = 0
        For Each myStars In Stelle
            If myStars.validita = StelleCandidateObject.VALIDITA_ENUM.OK Then
                n = n + 1
                HFDTotal = HFDTotal + myStars.HFD
            End If
        Next

        If n = 0 Then
            HFDMedio = 0
            Exit Sub
        End If

        HFDMedio = HFDTotal / n

    End Sub

    ''' <summary>
    ''' Mean HFD of the OK stars after trimming the sorted list. Under 8 values the plain average is
    ''' used. Otherwise the bounds are the sorted values at index estremo and at Count - estremo,
    ''' and the values between them are averaged, including those equal to a bound. Example: with 10
    ''' values and estremo 3, the bounds are the 4th and the 8th smallest values.
    ''' </summary>
    Public Sub CalcolaHFDMedioStelleSigmaClipping()
        Dim lHFDList As New List(Of Double)

        For Each myStars In Stelle
            If myStars.validita = StelleCandidateObject.VALIDITA_ENUM.OK Then
                lHFDList.Add(myStars.HFD)
            End If
        Next

        If lHFDList.Count = 0 Then
            HFDMedio = 0
            Exit Sub
        End If

        lHFDList.Sort()

        ' The trim grows with the sample: 3 for 8 to 31 values, 4 for 32 to 99, and 8 from 100
        ' values up.
        Dim estremo As Integer = 3
        If lHFDList.Count < 8 Then
            HFDMedio = lHFDList.Average()
            Exit Sub
        ElseIf lHFDList.Count < 32 Then
            estremo = 3
        ElseIf lHFDList.Count < 100 Then
            estremo = 4
        Else
            estremo = 8
        End If

        Dim ValoreInferiore As Double = lHFDList(estremo)
        Dim ValoreSuperiore As Double = lHFDList(lHFDList.Count - estremo)

        Dim hfdGoodList = From hfd As Double In lHFDList
                          Where hfd >= ValoreInferiore And hfd <= ValoreSuperiore
                          Select hfd

        HFDMedio = hfdGoodList.Average()
    End Sub

    ''' <summary>
    ''' Marks as HFD_SOSPETTO each star whose HFD exceeds the mean times the factor, overwriting any
    ''' earlier rating; with a mean of 3.0 and a factor of 1.5, stars above 4.5 are marked. No star
    ''' is removed from Stelle. With a mean below 0.1 it returns False and changes nothing.
    ''' </summary>
    Public Function FilterStarsForMeanHFD(ByVal fattoreMaggiorazione As Double) As Boolean

        If (HFDMedio < 0.1) Then
            'non è ancora stata fatta la selezione delle stelle canditate, non fa niente
            Return False
        End If

        Try

            For Each myStars In Stelle
                'marca come validità sospetta quelle che hanno un HFD superiore al fattore di maggiorazione
                If (myStars.HFD > HFDMedio * fattoreMaggiorazione) Then
                    myStars.validita = StelleCandidateObject.VALIDITA_ENUM.HFD_SOSPETTO
                End If
            Next

            Return True
        Catch ex As Exception
            ErrMSG = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Computes the statistics of each area in parallel; each call writes only its own Area. An
    ''' area whose computation throws keeps its previous values, zeros for a fresh area, and
    ''' LocalMaximum then skips it because its threshold is 0.
    ''' </summary>
    Public Function CalculateLocalMeanArea() As Boolean

        Try

            System.Threading.Tasks.Parallel.ForEach( _
                Aree, _
                Sub(a) a.CalcMedia(_Image))

            Return True
        Catch ex As Exception
            ErrMSG = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Needs CalculateLocalMeanArea first, since each area filters only the pixels above its own
    ''' threshold.
    ''' </summary>
    Public Function MedianFilterArea() As Boolean

        Try

            ' The central area lies inside the grid areas, which are filtered one at a time.
            For Each a As Area In Aree.Take(If(Aree.Count > 1, Aree.Count - 1, Aree.Count))
                a.MedianFilter(_Image)
            Next

            Return True
        Catch ex As Exception
            ErrMSG = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Clears and refills Massimi from all areas in parallel, then sorts by value descending so
    ''' that candidates are built from the brightest maxima first. Because the areas add in varying
    ''' order, maxima with equal values may come out in a different order from run to run.
    ''' </summary>
    Public Function FindLocalMaximumArea() As Boolean
        Try
            Massimi.Clear()

            System.Threading.Tasks.Parallel.ForEach(Aree, Sub(a) a.LocalMaximum(_Image, Massimi, _ImgArray, zLock))

            Massimi.Sort(Function(a, b) b.Value.CompareTo(a.Value))

            Return True
        Catch ex As Exception
            ErrMSG = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Walks the maxima brightest first, up to the maximum star count. A maximum inside a rectangle
    ''' already accepted is skipped. For the others a window around the maximum is cropped,
    ''' thresholded with its own statistics and flood-filled from the maximum; the resulting cluster
    ''' becomes a candidate with threshold, background, flux, peak, SNR and pixel list. Only
    ''' accepted candidates count towards the limit, and rejected maxima are simply passed over.
    ''' </summary>
    Public Function GetCandidateStarsFromMaximumStored() As Boolean
        Dim nA, nI As Integer

        Try
            Dim numstar As Integer = 0
            Dim bGiaComparsa As Boolean = False

            ' Side of the square search window, 100 pixels by default.
            Dim adequapunto As Integer = _ImgCandidateStarSize

            For Each imax As MassimiLocali In Massimi
                If numstar >= _maxnumstar Then
                    Exit For
                End If

                bGiaComparsa = False
                'verifica se è già comparsa nelle stelle candidate
                'Verifica se è già comparsa all'interno di un'altro rettangolo, allora la salta
                For i As Integer = StelleCandidate.Count - 1 To 0 Step -1
                    If (StelleCandidate(i).confini.Contains(imax.Punto)) Then
                        bGiaComparsa = True
                        Exit For
                    End If
                Next

                'è comparsa, quindi esce dal foreach e non la elabora
                If (bGiaComparsa) Then Continue For

                'Creare un rettangolo che contenga la stella con l'HFD massimo, confinato da essa
                Dim stellaRectNoBorder As Rectangle = New Rectangle(imax.Punto.X - adequapunto \ 2, imax.Punto.Y - adequapunto \ 2, adequapunto, adequapunto)
                ' The window is clipped to the inner border; near the image edge it shrinks, and a
                ' window of 3 pixels or less on either side drops the maximum.
                stellaRectNoBorder.Intersect(New Rectangle(_bordoInterdizioneStelle + 2, _bordoInterdizioneStelle + 2, _Image.Width - (2 + _bordoInterdizioneStelle) * 2, _Image.Height - (2 + _bordoInterdizioneStelle) * 2))

                If stellaRectNoBorder.Width <= 3 Or stellaRectNoBorder.Height <= 3 Then
                    Continue For
                End If

                ' Thresholding works on a clone, so zeroing pixels leaves the image untouched. The
                ' Area's rectangle is the crop itself, starting at (0,0), and the flood fill uses
                ' it as its bounds.
                Dim IMGRect As RawImageSTF = _Image.Clone(stellaRectNoBorder)
                Dim ObjectArea As Area = New Area(New Rectangle(0, 0, IMGRect.Width, IMGRect.Height))

                ' The crop's own mean and deviation give the cluster threshold, with one deviation
                ' above the mean.
                ObjectArea.CalcMedia(IMGRect)

                ' The maximum in crop coordinates: a maximum at (250,130) in a window starting at
                ' (200,80) becomes (50,50).
                Dim massimo As Point = New Point(imax.Punto.X - stellaRectNoBorder.X, imax.Punto.Y - stellaRectNoBorder.Y)

                'crea i dati preliminari per la segmentazione
                Dim soglia As Integer = ObjectArea.GetSogliaCluster
                Dim conteggio As Integer
                Dim totaleADUNeri As Double = 0
                Dim BackVal As Double = 0


                'Toglie tutti i pixel al di sotto della soglia
                'calcola il valore medio ADU attribuito allo sfondo
                conteggio = 0
                ' Pixels below the threshold are zeroed in the clone, so the flood fill treats
                ' them as background, and their average becomes the background subtracted from
                ' each cluster pixel. If no pixel is below, the background stays 0.
                For nI = 0 To IMGRect.Height - 1
                    For nA = 0 To IMGRect.Width - 1
                        If IMGRect.Data(nI * IMGRect.Width + nA) < soglia Then
                            conteggio += 1
                            totaleADUNeri += IMGRect.Data(nI * IMGRect.Width + nA)
                            IMGRect.Data(nI * IMGRect.Width + nA) = 0
                        End If
                    Next
                Next

                If conteggio > 0 Then
                    BackVal = totaleADUNeri / conteggio
                End If

                ' Returns the cluster extent in crop coordinates, or an empty rectangle when the
                ' maximum itself was below the crop threshold and nothing was filled.
                Dim rectPuro As Rectangle = ObjectArea.GetRectCluster(IMGRect, _ImgArray, massimo, BackVal, stellaRectNoBorder, _Image.Width)

                If (Not rectPuro.IsEmpty) Then

                    '---------------
                    'normalizza il rettangolo e aggiunge x e y lo start crop indietro
                    'e controlla che ci sia intersezione con l'immagine
                    Dim rectPuroNorm As Rectangle = ObjectArea.NormalizzaRectCluster(rectPuro, stellaRectNoBorder.X, stellaRectNoBorder.Y)
                    '----------------------------------

                    'controlla che non abbia una forma troppo piccola, altrimenti la scarta
                    If (Not rectPuroNorm.IsEmpty) Then
                        ' Width and height are extents minus one, so a cluster over columns 10 to
                        ' 13 has width 3 and is kept, while one over 10 to 12 has width 2 and is
                        ' dropped.
                        If (rectPuroNorm.Width >= 3 And rectPuroNorm.Height >= 3) Then
                            Dim curr_candidate As New StelleCandidateObject
                            curr_candidate.confini = rectPuroNorm
                            curr_candidate.SogliaUsata = soglia
                            curr_candidate.Background = BackVal
                            curr_candidate.flux = ObjectArea.ClusterFlux
                            curr_candidate.Peak = ObjectArea.ClusterPeak
                            ' The background count is the whole crop, for example 100 x 100 =
                            ' 10000 pixels, however small the cluster.
                            curr_candidate.BackGroundCount = ObjectArea.Rettangolo.Width * ObjectArea.Rettangolo.Height

                            ' SNR = flux / sqrt(flux + (mean + deviation) x background pixels).
                            ' Example: flux 10000, mean 100, deviation 10 and 10000 pixels give
                            ' 10000 / sqrt(1110000), about 9.5.
                            If (ObjectArea.StdDev <> 0 And ObjectArea.ClusterBGVFlux <> 0) Then
                                Dim bgPixel As Integer = curr_candidate.BackGroundCount
                                curr_candidate.SNR = ObjectArea.ClusterFlux / Math.Sqrt(ObjectArea.ClusterFlux + (ObjectArea.Media + ObjectArea.StdDev) * bgPixel)
                            Else
                                curr_candidate.SNR = 0
                            End If

                            ' The candidate takes the list built by the flood fill, with image
                            ' coordinates and values minus background; CalcolaHFR later writes r2
                            ' into these same objects.
                            curr_candidate.DataVector = ObjectArea.ClusterList

                            StelleCandidate.Add(curr_candidate)
                            numstar += 1

                        End If
                    End If
                    '----------------
                End If 'se il cluster non ha intersezione con l'immagine originale
            Next

            Return True
        Catch ex As Exception
            ErrMSG = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Turns candidates into stars in list order, up to the maximum count. Each candidate is rated
    ''' for shape first, which resets its validity, and then gets a centroid above its own
    ''' threshold; a candidate with no pixel above it is skipped and not counted. The rating can
    ''' then turn to CENTROIDE_SOSPETTO, merged candidates get flux and pixels recomputed, and HFD
    ''' and distance from the image centre are set before the star is numbered and added. Stelle is
    ''' emptied only by SetImage, so a second call appends.
    ''' </summary>
    Public Function GetStarsFromCandidate( _
                                          ByVal _ordine As ORDER_BY_TYPE) As Boolean

        Try

            Dim nstar As Integer = 0

            For Each myCand As StelleCandidateObject In StelleCandidate
                If (nstar >= _maxnumstar) Then
                    Exit For
                End If

                myCand.CalcolaFormaValidita()
                Dim valid As Byte = myCand.validita

                If CalculateCentroidOfStar(myCand, myCand.SogliaUsata) Then

                    Dim centroRect As New PointF
                    ' Right - Left equals the width, so the centre of (10,20,6,6) is (13,23); a
                    ' centroid at (13.5,23.5) lies about 0.71 pixels away.
                    centroRect.X = myCand.confini.Left + (myCand.confini.Right - myCand.confini.Left) / 2
                    centroRect.Y = myCand.confini.Top + (myCand.confini.Bottom - myCand.confini.Top) / 2

                    myCand.distanzaCentri = Math.Sqrt((myCand.centroide.X - centroRect.X) ^ 2 + (myCand.centroide.Y - centroRect.Y) ^ 2)

                    ' The offset is taken relative to the larger side: 1.5 pixels in an 8 x 6
                    ' rectangle is 18.75%, which is marked suspect even though it is under 2
                    ' pixels.
                    Dim dimensione As Integer = IIf(myCand.confini.Width > myCand.confini.Height, myCand.confini.Width, myCand.confini.Height)
                    myCand.ErrRelativoCOGPerc = myCand.distanzaCentri / dimensione * 100


                    If (myCand.distanzaCentri > STELLE_CANDIDATE_DISTANZA_CENTRI_ASSOLUTA_PIXEL) Then
                        myCand.validita = StelleCandidateObject.VALIDITA_ENUM.CENTROIDE_SOSPETTO
                    End If

                    If (myCand.ErrRelativoCOGPerc > STELLE_CANDIDATE_DISTANZA_CENTRI_RELATIVA_PERCENTUALE) Then
                        myCand.validita = StelleCandidateObject.VALIDITA_ENUM.CENTROIDE_SOSPETTO
                    End If

                    'le stelle candidate non contengono il conteggio dei pixel effettivo e devono essere ricalcolati
                    'se serve ricalcolare il flux lo fa
                    If (myCand.IsRicalcolaFlux) Then
                        ' Recomputes over the merged rectangle, Right and Bottom included, from
                        ' the unfiltered copy: pixels above the candidate's threshold add their
                        ' value minus background to the flux and to the new pixel list, and the
                        ' largest sets the peak.
                        myCand.flux = 0
                        myCand.Peak = 0
                        myCand.DataVector = New List(Of R2M)

                        Dim posizione As Integer
                        For nI As Integer = myCand.confini.Top To myCand.confini.Bottom
                            For nA As Integer = myCand.confini.Left To myCand.confini.Right
                                posizione = nI * _Image.Width + nA

                                Dim Valore As Integer = _ImgArray(posizione)
                                If (Valore > myCand.SogliaUsata) Then
                                    myCand.flux += (Valore - myCand.Background)
                                    myCand.Peak = IIf(Valore > myCand.Peak, Valore, myCand.Peak)

                                    myCand.DataVector.Add(New R2M(nA, nI, Valore - myCand.Background))
                                End If
                            Next
                        Next

                        ' For recomputed candidates the image's Mean(0) and StdDev(0) stand in for
                        ' the crop statistics, and the background count is the one kept from the
                        ' candidate that absorbed the other.
                        myCand.SNR = myCand.flux / Math.Sqrt(myCand.flux + (_Image.Mean(0) + _Image.StdDev(0)) * myCand.BackGroundCount)
                    End If

                    ' Needs the centroid set above and a filled DataVector, since HFR is measured
                    ' from the centroid over those pixels.
                    myCand.HFD = 2 * myCand.CalcolaHFR()

                    'distanza del centroide dal centro dell'immagine
                    myCand.DistanzaCentroLastra = Math.Sqrt((_Image.Width / 2 - myCand.centroide.X) ^ 2 + (_Image.Height / 2 - myCand.centroide.Y) ^ 2)

                    nstar += 1
                    ' IDs start at 1 in acceptance order and are given before the final sort, so
                    ' after sorting by flux they are no longer in sequence.
                    myCand.ID = nstar
                    Stelle.Add(myCand)

                End If
            Next


            Select Case _ordine
                Case ORDER_BY_TYPE.FLUX
                    Stelle.Sort(Function(a, b) b.flux.CompareTo(a.flux))
                Case Else
                    Stelle.Sort(Function(a, b) a.DistanzaCentroLastra.CompareTo(b.DistanzaCentroLastra))
            End Select

            Return True
        Catch ex As Exception
            ErrMSG = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A rectangle of the image with its mean and standard deviation, from which the two thresholds
    ''' come. The same class runs the median filter and the local maximum search over its rectangle
    ''' and, on a crop, the flood-fill cluster measure; the cluster fields hold only the last
    ''' cluster, so each candidate uses its own Area.
    ''' </summary>
    Public Class Area
        Public Rettangolo As Rectangle = Rectangle.Empty 'le coordinate dell'area
        Public Media As Integer
        Public StdDev As Integer

        Public Sub New(ByVal x As Integer, ByVal y As Integer, ByVal dx As Integer, ByVal dy As Integer)
            Rettangolo = New Rectangle(x, y, dx, dy)

            newBase()
        End Sub

        Public Sub New(ByRef r As Rectangle)
            Rettangolo = r

            newBase()
        End Sub

        Public Sub newBase()
            Media = 0
            StdDev = 0
        End Sub

        Public Overrides Function ToString() As String
            Return "Rett.: " & Rettangolo.ToString & ", avg: " & Media & ", stdDev: " & StdDev & ", soglia: " & GetSoglia() & ", soglia cluster: " & GetSogliaCluster()
        End Function

        ''' <summary>
        ''' Example: mean 1000 and deviation 50 give 1100; deviation 6 is under the minimum and
        ''' gives 1000 x 1.5 = 1500.
        ''' </summary>
        Public Function GetSoglia() As Single
            If StdDev < AREA_STDDEV_MINIMA_IN_ADU Then
                Return Media * AREA_STDDEV_MININA_PERCENTUALE_MAGGIORAZIONE
            Else
                Return Media + AREA_PERCENTUALE_STDDEV_PER_SOGLIA_GENERICA * StdDev
            End If
        End Function

        ''' <summary>
        ''' Example: mean 1000 and deviation 50 give 1050, lower than the generic 1100, so clusters
        ''' reach further into the faint wings.
        ''' </summary>
        Public Function GetSogliaCluster() As Single
            If StdDev < AREA_STDDEV_MINIMA_IN_ADU Then
                Return Media * AREA_STDDEV_MININA_PERCENTUALE_MAGGIORAZIONE
            Else
                Return Media + AREA_PERCENTUALE_STDDEV_PER_SOGLIA_CLUSTER * StdDev
            End If
        End Function

        ''' <summary>
        ''' Computes mean and population deviation with Welford's method over Left to Right - 1 and
        ''' Top to Bottom - 1. count runs one ahead, so after the loop lastCount equals the pixel
        ''' count. Example: values 2 and 4 give M2 = 0 then 2, so the variance is 2 / 2 = 1 and the
        ''' deviation is 1. Both results are rounded to Integer on assignment; an empty rectangle or
        ''' an exception leaves the previous values.
        ''' </summary>
        Public Sub CalcMedia(ByRef mImg As RawImageSTF)

            Try
                ' Variabili per calcolare la statistica incrementale della media e della deviazione standard
                Dim valore As Integer
                Dim meanIncremental As Double = 0
                Dim mediaTotale As Double = 0
                Dim M2 As Double = 0
                Dim count As Double = 1
                Dim lastCount As Double = 0

                ' Calcolo incrementale della media e della deviazione standard
                For y As Integer = Rettangolo.Top To Rettangolo.Bottom - 1
                    For x As Integer = Rettangolo.Left To Rettangolo.Right - 1
                        valore = mImg.Data(y * mImg.Width + x)

                        ' Accumula il totale per la media finale
                        mediaTotale += valore

                        ' Calcola la media e il "M2" utilizzando l'algoritmo di Welford
                        Dim nextMean As Double = meanIncremental + (valore - meanIncremental) / count
                        M2 += (valore - meanIncremental) * (valore - nextMean)
                        meanIncremental = nextMean

                        lastCount = count
                        count += 1 ' Incrementa il conteggio per ogni pixel elaborato
                    Next x
                Next y

                ' Calcola la media finale e la deviazione standard
                If lastCount > 0 Then
                    Media = mediaTotale / lastCount
                    StdDev = Math.Sqrt(M2 / lastCount)
                End If
            Catch ex As Exception
                'non fa nulla
            End Try
        End Sub

        ''' <summary>
        ''' Replaces each pixel above the generic threshold with the median of its 3x3 block;
        ''' fainter pixels are left as they are. The centre value is stored before the neighbours,
        ''' so the sort includes it and the median lands at index 4. The filter works in place, so
        ''' pixels later in the scan see already-filtered upper and left neighbours. A lone 5000
        ''' among neighbours of 1000 becomes 1000.
        ''' </summary>
        Public Sub MedianFilter(ByRef mImg As RawImageSTF)
            Dim zSet(8) As Integer
            Dim sogliaADUNeri As Long = GetSoglia()

            Dim i As Integer

            For y = Rettangolo.Top To (Rettangolo.Bottom - 1)
                For x = Rettangolo.Left To (Rettangolo.Right - 1)

                    i = y * (mImg.Width) + x

                    zSet(4) = mImg.Data(i)

                    If zSet(4) > sogliaADUNeri Then
                        zSet(0) = mImg.Data(i - mImg.Width - 1)
                        zSet(1) = mImg.Data(i - mImg.Width)
                        zSet(2) = mImg.Data(i - mImg.Width + 1)
                        zSet(3) = mImg.Data(i - 1)
                        zSet(5) = mImg.Data(i + 1)
                        zSet(6) = mImg.Data(i + mImg.Width - 1)
                        zSet(7) = mImg.Data(i + mImg.Width)
                        zSet(8) = mImg.Data(i + mImg.Width + 1)

                        'ordina l'array
                        Array.Sort(zSet)

                        mImg.Data(i) = zSet(4)
                    End If

                Next x
            Next y

        End Sub

        ''' <summary>
        ''' Accepts a pixel above the generic threshold that is not smaller than any of its 8
        ''' neighbours; the checks stop at the first larger neighbour. Equal neighbours pass, so a
        ''' flat top of two equal pixels yields two maxima. A threshold of 0 means the area has no
        ''' statistics, and the area is skipped.
        ''' </summary>
        Public Sub LocalMaximum(ByRef mImg As RawImageSTF, ByRef maxObj As List(Of MassimiLocali), ByRef arrayMax() As Single, ByRef LOCK As Object)
            Try
                Dim zSetValue(8) As Integer
                Dim x As Integer
                Dim y As Integer

                Dim sogliaADUNeri As Long = GetSoglia()

                Dim i As Integer

                If sogliaADUNeri = 0 Then Exit Sub

                For y = Rettangolo.Top To (Rettangolo.Bottom - 1)
                    For x = Rettangolo.Left To Rettangolo.Right - 1

                        i = y * (mImg.Width) + x

                        zSetValue(4) = mImg.Data(i)

                        'verifica se il centropixel supera la soglia
                        If zSetValue(4) > sogliaADUNeri Then

                            zSetValue(0) = mImg.Data((y - 1) * (mImg.Width) + x - 1)
                            If zSetValue(4) < zSetValue(0) Then Continue For
                            zSetValue(1) = mImg.Data((y - 1) * (mImg.Width) + x)
                            If zSetValue(4) < zSetValue(1) Then Continue For
                            zSetValue(2) = mImg.Data((y - 1) * (mImg.Width) + x + 1)
                            If zSetValue(4) < zSetValue(2) Then Continue For
                            zSetValue(3) = mImg.Data((y) * (mImg.Width) + x - 1)
                            If zSetValue(4) < zSetValue(3) Then Continue For
                            zSetValue(5) = mImg.Data((y) * (mImg.Width) + x + 1)
                            If zSetValue(4) < zSetValue(5) Then Continue For
                            zSetValue(6) = mImg.Data((y + 1) * (mImg.Width) + x - 1)
                            If zSetValue(4) < zSetValue(6) Then Continue For
                            zSetValue(7) = mImg.Data((y + 1) * (mImg.Width) + x)
                            If zSetValue(4) < zSetValue(7) Then Continue For
                            zSetValue(8) = mImg.Data((y + 1) * (mImg.Width) + x + 1)
                            If zSetValue(4) < zSetValue(8) Then Continue For

                            ' Massimi is shared by the parallel area calls, and List(Of T) is not
                            ' safe for concurrent adds, so each add takes the lock.
                            SyncLock (LOCK)
                                'Accoda un massimo locale, ora verrà verificato se questo punto è al centro di una stella
                                maxObj.Add(New MassimiLocali(x, y, zSetValue(4)))
                            End SyncLock

                        End If
                    Next x
                Next y
            Catch
                Debugger.Break()
            End Try

        End Sub

        ''' <summary>
        ''' Cluster state set by GetRectCluster and filled by the flood fill; it stays readable
        ''' until the next cluster is run on this Area.
        ''' </summary>
        Public ClusterList As List(Of R2M)
        Private ImageClone As RawImageSTF
        Private ImageArray() As Single
        Private YWidth As Integer
        Private xmin As Integer
        Private ymin As Integer
        Private xmax As Integer
        Private ymax As Integer
        Private SogliaBG As Double
        Private rectCropArea As Rectangle
        Public ClusterPeak As Integer
        Public ClusterFlux As Double
        Public ClusterBGVFlux As Double

        ''' <summary>
        ''' Resets the cluster state and floods from c, the maximum in crop coordinates. tempIMG
        ''' must already have its below-threshold pixels zeroed, and it is changed by the fill.
        ''' Values are read from OrigIMG at (px + crop X, py + crop Y) using origIMGWidth. The
        ''' result spans xmin to xmax with width xmax - xmin, so a single pixel gives width and
        ''' height 0.
        ''' </summary>
        Public Function GetRectCluster(ByRef tempIMG As RawImageSTF, ByRef OrigIMG() As Single, ByRef c As Point, ByVal bgv As Double, ByRef rectcrop As Rectangle, ByRef origIMGWidth As Integer) As Rectangle
            'Raccoglie i dati che aggregano il cluster con la pixel comparison 8bit
            'i dati in uscita sono aggregati a quelli dell'immagine passata OrigIMG

            ClusterList = New List(Of R2M) 'reset del data vector
            ImageClone = tempIMG
            ImageArray = OrigIMG

            ' The extremes start at opposite limits so the first accepted pixel sets all four.
            xmax = Int32.MinValue
            ymax = Int32.MinValue
            xmin = Int32.MaxValue
            ymin = Int32.MaxValue
            SogliaBG = bgv   'utilizza il valore medio di fondo per calcolo del flusso delle stelle
            ClusterFlux = 0
            ClusterBGVFlux = 0
            ClusterPeak = 0
            rectCropArea = rectcrop
            YWidth = origIMGWidth

            CalcolaClusterRectEstremi(c.X, c.Y)

            If (ClusterList.Count > 0) Then
                Return New Rectangle(xmin, ymin, xmax - xmin, ymax - ymin)
            Else
                Return Rectangle.Empty
            End If
        End Function

        ''' <summary>
        ''' 8-connected flood fill over the thresholded clone, driven by an explicit stack. Each
        ''' accepted pixel is zeroed in the clone when taken from the stack, so it is counted once
        ''' and the fill stops at pixels already visited or below threshold. Coordinates are local
        ''' to the crop, and the clone bounds come from Rettangolo, which is set to the crop size.
        ''' </summary>
        Private Sub CalcolaClusterRectEstremi(ByRef x As Short, ByRef y As Short)
            Dim daVisitare As New Stack(Of Point)
            daVisitare.Push(New Point(x, y))

            While daVisitare.Count > 0
                Dim pt As Point = daVisitare.Pop()
                Dim px As Integer = pt.X
                Dim py As Integer = pt.Y

                If (Me.Rettangolo.Contains(px, py)) Then
                    Dim currval As Integer = ImageClone.Data(py * ImageClone.Width + px)

                    If (currval > 0) Then
                        ' The flux uses the unfiltered value minus the background average: pixels
                        ' of 1200, 1100 and 1050 over a background of 1000 add 350.
                        currval = ImageArray((py + rectCropArea.Y) * YWidth + (px + rectCropArea.X))
                        ClusterFlux += (currval - SogliaBG)
                        ' Counts cluster pixels; GetCandidateStarsFromMaximumStored computes an
                        ' SNR only when it is non-zero.
                        ClusterBGVFlux += 1
                        ClusterPeak = IIf(currval > ClusterPeak, currval, ClusterPeak)

                        ImageClone.Data(py * ImageClone.Width + px) = 0

                        ClusterList.Add(New R2M(px + rectCropArea.X, py + rectCropArea.Y, currval - SogliaBG))


                        If (px < xmin) Then xmin = px
                        If (px > xmax) Then xmax = px
                        If (py < ymin) Then ymin = py
                        If (py > ymax) Then ymax = py

                        daVisitare.Push(New Point(px, py - 1))
                        daVisitare.Push(New Point(px, py + 1))
                        daVisitare.Push(New Point(px - 1, py))
                        daVisitare.Push(New Point(px + 1, py))
                        daVisitare.Push(New Point(px - 1, py - 1))
                        daVisitare.Push(New Point(px + 1, py - 1))
                        daVisitare.Push(New Point(px - 1, py + 1))
                        daVisitare.Push(New Point(px + 1, py + 1))
                    End If
                End If
            End While
        End Sub

        ''' <summary>
        ''' Shifts crop coordinates back to image coordinates: (50,48,4,5) in a crop at (200,80)
        ''' becomes (250,128,4,5).
        ''' </summary>
        Public Function NormalizzaRectCluster(ByRef origRect As Rectangle, ByVal xstart As Integer, ystart As Integer) As Rectangle
            Return New Rectangle(origRect.X + xstart, origRect.Y + ystart, origRect.Width, origRect.Height)
        End Function
    End Class

    ''' <summary>
    ''' Position and value of one local maximum; Value sets the order of Massimi.
    ''' </summary>
    Public Class MassimiLocali
        Public Punto As Point = Point.Empty
        Public Value As Integer = 0

        Public Sub New(ByVal x As Integer, ByVal y As Integer, ByVal _value As Integer)
            Punto = New Point(x, y)
            Value = _value
        End Sub

        Public Overrides Function ToString() As String
            Return Punto.ToString & ", valore: " & Value.ToString
        End Function

    End Class

    ''' <summary>
    ''' One cluster pixel: p in image coordinates, m its value minus background, and r2 its squared
    ''' distance from the centroid, filled by CalcolaHFR.
    ''' </summary>
    Public Class R2M
        Implements IComparable(Of R2M)
        Public r2 As Double
        Public p As Point
        Public m As Double

        Public Sub New()

        End Sub
        Public Sub New(ByVal _x As Integer, ByVal _y As Integer, ByVal _m As Double)
            p = New Point(_x, _y)
            m = _m
        End Sub

        Public Function IsMinore(ByRef rhs As R2M) As Boolean
            Return Me.r2 < rhs.r2
        End Function

        Public Shared Operator <(ByVal A As R2M, ByVal B As R2M) As Boolean
            Return (A.r2 < B.r2)
        End Operator

        Public Shared Operator >(ByVal A As R2M, ByVal B As R2M) As Boolean
            Return (A.r2 > B.r2)
        End Operator

        ''' <summary>
        ''' Orders by r2 so that Sort puts the pixels nearest the centroid first; Nothing sorts
        ''' before any pixel.
        ''' </summary>
        Public Function CompareTo(ByVal other As R2M) As Integer Implements IComparable(Of R2M).CompareTo
            If (other Is Nothing) Then
                Return 1
            End If
            Return Me.r2.CompareTo(other.r2)
        End Function
    End Class

    ''' <summary>
    ''' One candidate or star. validita starts as NESSUNA, is set to OK or DIFFUSO by
    ''' CalcolaFormaValidita, and may then be overwritten with CENTROIDE_SOSPETTO or HFD_SOSPETTO;
    ''' only OK stars enter the HFD means.
    ''' </summary>
    Public Class StelleCandidateObject
        Implements IComparable(Of StelleCandidateObject)
        Public ID As Integer = 0
        Public confini As Rectangle
        Public Enum VALIDITA_ENUM As Byte
            NESSUNA = 0
            OK
            DIFFUSO
            CENTROIDE_SOSPETTO
            HFD_SOSPETTO
        End Enum
        Public validita As VALIDITA_ENUM = VALIDITA_ENUM.NESSUNA
        Public forma As Double = 0.0
        Public centroide As PointF = PointF.Empty
        Public distanzaCentri As Double = 0.0
        Public ErrRelativoCOGPerc As Double = 0.0
        Public flux As Double = 0.0
        Public SogliaUsata As Integer = 0
        Public Background As Double = 0.0
        Public Peak As Integer = 0
        Public SNR As Double = 0.0
        Public BackGroundCount As Integer = 0
        Public HFD As Double = 0.0
        Public DataVector As List(Of R2M)
        Public DistanzaCentroLastra As Double = 0.0
        Public IsRicalcolaFlux As Boolean = False

        ''' <summary>
        ''' The rating is |1 - width/height|: 8 x 10 gives 0.2 and is OK, 7 x 10 gives 0.3 and is
        ''' OK, 10 x 7 gives about 0.43 and is DIFFUSO, and 6 x 10 gives exactly 0.4, which is not
        ''' below the limit and is therefore DIFFUSO.
        ''' </summary>
        Public Sub CalcolaFormaValidita()
            'verifica se c'è l'eccentricità compromessa
            forma = Math.Abs(1.0 - Math.Abs(confini.Width / confini.Height))

            If (forma < STELLE_CANDIDATE_RAPPORTO_FORMA_MASSIMO) Then  'se entro il 40% di differenza tra larghezza e altezza
                validita = VALIDITA_ENUM.OK
            Else
                'è diffuso in maniera evidente e quindi probabile resto di segnale
                validita = VALIDITA_ENUM.DIFFUSO
            End If

        End Sub


        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder
            sb.Append(confini.ToString)
            sb.Append(", centroide: " & centroide.ToString)
            sb.Append(", HFD: " & Math.Round(HFD, 2).ToString)
            sb.Append(", distanza centri: " & Math.Round(distanzaCentri, 2))
            sb.Append(", flux: " & Math.Round(flux, 1).ToString)
            sb.Append(", validita: " & validita.ToString)
            sb.Append(", forma: " & Math.Round(forma, 2).ToString)
            sb.Append(", distanzaCentro: " & Math.Round(DistanzaCentroLastra, 2).ToString)
            Return sb.ToString
        End Function

        ''' <summary>
        ''' Half-flux radius: sets r2 for each pixel, sorts by it, adds the values outward until the
        ''' running sum passes half the flux, then interpolates linearly in radius between the last
        ''' two pixels. Example: r2 of 0, 1 and 2 with values 40, 30 and 30 and flux 100 stop at the
        ''' second pixel with a sum of 70, so HFR = 0 + (50 - 40) / 30, about 0.33. A single pixel,
        ''' or no rise in the sum, gives 0.25.
        ''' </summary>
        Public Function CalcolaHFR() As Double
            Dim n As Integer
            If DataVector.Count = 1 Then
                Return 0.25
            End If

            For n = 1 To DataVector.Count
                Dim rm As R2M = DataVector.Item(n - 1)
                Dim X As Double = rm.p.X - centroide.X
                Dim Y As Double = rm.p.Y - centroide.Y
                rm.r2 = X * X + Y * Y
            Next

            DataVector.Sort()

            Dim r2next As Double = 0
            Dim r2 As Double = 0
            Dim r2prev As Double = 0
            Dim fRun As Double = 0
            Dim fRunPrevious As Double = 0

            ' Half of flux, which equals the sum of m over DataVector whether the flux came from
            ' the flood fill or from the recomputation.
            Dim fhalf As Double = 0.5 * flux
            Dim hfr As Double

            For n = 1 To DataVector.Count
                Dim rm As R2M = DataVector.Item(n - 1)

                r2prev = r2
                fRunPrevious = fRun
                r2 = rm.r2
                fRun = fRun + rm.m

                If (fRun > fhalf) Then
                    Exit For
                End If
            Next


            ' When the first pixel already passes half the flux, the previous radius and sum are
            ' 0, so the value is interpolated from the centre.
            If (fRun > fRunPrevious) Then
                Dim r2first As Double = Math.Sqrt(r2prev)
                Dim fFrac As Double = (Math.Sqrt(r2) - r2first) / (fRun - fRunPrevious)
                hfr = r2first + fFrac * (fhalf - fRunPrevious)
            Else
                hfr = 0.25
            End If


            Return hfr
        End Function

        ''' <summary>
        ''' Orders by distance from the image centre, the same key used by the default DISTANCE
        ''' sort.
        ''' </summary>
        Public Function CompareTo(ByVal other As StelleCandidateObject) As Integer Implements IComparable(Of StelleCandidateObject).CompareTo
            If (other Is Nothing) Then
                Return 1
            End If
            Return Me.DistanzaCentroLastra.CompareTo(other.DistanzaCentroLastra)
        End Function

        ''' <summary>
        ''' A peak at or above the given maximum ADU counts as saturated.
        ''' </summary>
        Public Function IsSatured(ByVal maxADU As Integer) As Boolean
            Return Me.Peak >= maxADU
        End Function
    End Class

End Class
