Imports VoyagerCommon
Imports VoyagerCommon.Utility.Logger
Imports System.Math

Partial Public NotInheritable Class FinestraPrincipale
    Inherits Form

    ''' <summary>
    ''' Copies the current state of mgh.HWDevice into the indicators and text boxes. It sets control
    ''' properties directly, so it has to run on the thread that created the form. An exception
    ''' jumps straight to the Catch, and every control after the failing step keeps the value from
    ''' the previous refresh.
    ''' </summary>
    Private Sub bix()
        ' Every line in the Try looks up mgh.HWDevice and its collections again instead of holding
        ' them in locals. If the device object changes between two reads, one pass can mix old and
        ' new values across controls. The only controls written twice in one pass are TextBox37 to
        ' TextBox73: first with the raw value, then by the device Select Case.
        Try
            '------ STATO RELE ---------------------------------------------------
            If Not IsNothing(mgh.HWDevice.RELE.Item(1)) Then
                ' IIf evaluates both Green_Light and Red_Light before choosing, and it returns an
                ' Object that is assigned to Image by late binding. The light is green only for
                ' IMPULSIVO and red for every other state. A Nothing entry skips the assignment,
                ' so its box keeps the image it showed before.
                PictureBox2.Image = IIf(mgh.HWDevice.RELE(1).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            ' Relay indexes start at 1, and each relay has its own fixed PictureBox. The box
            ' numbers are not in relay order: relay 1 uses PictureBox2, relay 2 uses PictureBox6
            ' and relay 5 uses PictureBox126. These lines are therefore the only place where a
            ' relay is tied to its light.
            If Not IsNothing(mgh.HWDevice.RELE.Item(2)) Then
                PictureBox6.Image = IIf(mgh.HWDevice.RELE(2).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(3)) Then
                PictureBox10.Image = IIf(mgh.HWDevice.RELE(3).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(4)) Then
                PictureBox11.Image = IIf(mgh.HWDevice.RELE(4).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(5)) Then
                PictureBox126.Image = IIf(mgh.HWDevice.RELE(5).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(6)) Then
                PictureBox139.Image = IIf(mgh.HWDevice.RELE(6).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(7)) Then
                ' Relays 6 to 9 use PictureBox139, 142, 145 and 148, three apart. Relays 10 and 11
                ' then jump to PictureBox153 and 155.
                PictureBox142.Image = IIf(mgh.HWDevice.RELE(7).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(8)) Then
                PictureBox145.Image = IIf(mgh.HWDevice.RELE(8).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(9)) Then
                PictureBox148.Image = IIf(mgh.HWDevice.RELE(9).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(10)) Then
                PictureBox153.Image = IIf(mgh.HWDevice.RELE(10).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(11)) Then
                PictureBox155.Image = IIf(mgh.HWDevice.RELE(11).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            ' From relay 12 the boxes move to a higher range. Relays 14 to 20 use the even numbers
            ' PictureBox366 to PictureBox378, in steps of two.
            If Not IsNothing(mgh.HWDevice.RELE.Item(12)) Then
                PictureBox285.Image = IIf(mgh.HWDevice.RELE(12).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(13)) Then
                PictureBox288.Image = IIf(mgh.HWDevice.RELE(13).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(14)) Then
                PictureBox366.Image = IIf(mgh.HWDevice.RELE(14).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(15)) Then
                PictureBox368.Image = IIf(mgh.HWDevice.RELE(15).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(16)) Then
                PictureBox370.Image = IIf(mgh.HWDevice.RELE(16).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(17)) Then
                PictureBox372.Image = IIf(mgh.HWDevice.RELE(17).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(18)) Then
                PictureBox374.Image = IIf(mgh.HWDevice.RELE(18).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.RELE.Item(19)) Then
                PictureBox376.Image = IIf(mgh.HWDevice.RELE(19).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            ' Relay 20 is the highest index read, so a relay past 20 in RELE has no light in this
            ' method.
            If Not IsNothing(mgh.HWDevice.RELE.Item(20)) Then
                PictureBox378.Image = IIf(mgh.HWDevice.RELE(20).Valore = UscitaRele.STATO.IMPULSIVO, Green_Light, Red_Light)
            End If
            '-----------------------------------------------------------------------------------

            '------ STATO INGRESSI DIGITALI RELE ---------------------------------------------------
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(1)) Then
                ' The light is green only when the input reads ALTO and red for any other state. A
                ' Nothing entry leaves the previous image in place.
                PictureBox520.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(1).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            ' Input 1 lights PictureBox520, while inputs 2 to 16 use the odd-numbered boxes
            ' PictureBox431 to PictureBox459. For n from 2 to 16, input n maps to PictureBox(427 +
            ' 2n), so input 9 gives PictureBox445.
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(2)) Then
                PictureBox431.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(2).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(3)) Then
                PictureBox433.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(3).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(4)) Then
                PictureBox435.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(4).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(5)) Then
                PictureBox437.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(5).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(6)) Then
                PictureBox439.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(6).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(7)) Then
                PictureBox441.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(7).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(8)) Then
                PictureBox443.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(8).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(9)) Then
                PictureBox445.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(9).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(10)) Then
                PictureBox447.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(10).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(11)) Then
                PictureBox449.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(11).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(12)) Then
                PictureBox451.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(12).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(13)) Then
                PictureBox453.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(13).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(14)) Then
                PictureBox455.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(14).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(15)) Then
                PictureBox457.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(15).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            ' Input 16 is the last one with a light. Inputs 17 to 24 appear only as text, inside
            ' the device Select Case.
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(16)) Then
                PictureBox459.Image = IIf(mgh.HWDevice.INGRESSI_DIGITALI(16).Valore = IngressoDigitale.STATO.ALTO, Green_Light, Red_Light)
            End If
            '-----------------------------------------------------------------------------------

            '---------- CONTROLLO DOME ---------------------------------------
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(1)) Then
                ' These raw values are written on purpose before the device Select Case below. For
                ' known models, that block overwrites the same text boxes with scaled values. If
                ' this block ran after it, a scaled reading such as 12.34 would be replaced by the
                ' raw 1234.
                TextBox37.Text = mgh.HWDevice.INGRESSI_DIGITALI(1).Valore.ToString
            End If
            ' Inputs 1 to 8 are shown both as a light above and as text here. The text goes to
            ' TextBox37, 40, 44, 49, 54, 59, 68 and 73, whose numbers do not follow a fixed step.
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(2)) Then
                TextBox40.Text = mgh.HWDevice.INGRESSI_DIGITALI(2).Valore.ToString
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(3)) Then
                TextBox44.Text = mgh.HWDevice.INGRESSI_DIGITALI(3).Valore.ToString
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(4)) Then
                TextBox49.Text = mgh.HWDevice.INGRESSI_DIGITALI(4).Valore.ToString
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(5)) Then
                TextBox54.Text = mgh.HWDevice.INGRESSI_DIGITALI(5).Valore.ToString
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(6)) Then
                ' TextBox59 gets the raw input 6 here. Only the UPOWERBOX_2, RIGRunner_4005i and
                ' two EAGLE branches overwrite it below.
                TextBox59.Text = mgh.HWDevice.INGRESSI_DIGITALI(6).Valore.ToString
            End If
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(7)) Then
                ' TextBox68 and TextBox73 are overwritten below only by the two EAGLE branches.
                ' Every other device code leaves the raw text from these lines in place.
                TextBox68.Text = mgh.HWDevice.INGRESSI_DIGITALI(7).Valore.ToString
            End If
            ' Input 8 is the last raw text write. Inputs 9 to 24 get text only from the Select
            ' Case, so under a branch that skips them, such as Simulator, their boxes keep what
            ' they showed before.
            If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(8)) Then
                TextBox73.Text = mgh.HWDevice.INGRESSI_DIGITALI(8).Valore.ToString
            End If

            '---------------------------- DOME ----------------------------------
            Select Case mgh.HWDevice.CodiceDevice
                ' Only item 1 is rescaled here, by 100. TextBox40 to TextBox73 keep the raw values
                ' written above.
                Case az.bb.Simulator
                    ' This check stands on its own rather than inside the earlier one. If item 1
                    ' is Nothing, both writes are skipped and TextBox37 keeps the last text it
                    ' held.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(1)) Then
                        ' In VB "/" always returns a Double, so an integer 1234 becomes 12.34.
                        ' ToString uses the current culture, so the decimal separator may print as
                        ' a comma.
                        TextBox37.Text = (mgh.HWDevice.INGRESSI_DIGITALI(1).Valore / 100).ToString & mi.d20
                    End If
                ' This model scales only items 9 to 12, dividing by 10, so 235 shows as 23.5.
                ' TextBox37 to TextBox73 keep the raw values from the block above.
                Case az.bb.PEGASUS_UPOWERBOX
                    ' For this model only TextBox92, 96, 100 and 104 change, with the suffixes
                    ' mi.d1, mi.d19, mi.d20 and mi.d17 in that order. TextBox108 onwards are not
                    ' written. If CodiceDevice was different on an earlier refresh, they still
                    ' show what that other branch wrote.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(9)) Then
                        TextBox92.Text = (mgh.HWDevice.INGRESSI_DIGITALI(9).Valore / 10).ToString & mi.d1
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(10)) Then
                        ' A raw 1205 in item 10 shows as 120.5 followed by mi.d19.
                        TextBox96.Text = (mgh.HWDevice.INGRESSI_DIGITALI(10).Valore / 10).ToString & mi.d19
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(11)) Then
                        TextBox100.Text = (mgh.HWDevice.INGRESSI_DIGITALI(11).Valore / 10).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(12)) Then
                        TextBox104.Text = (mgh.HWDevice.INGRESSI_DIGITALI(12).Valore / 10).ToString & mi.d17
                    End If
                ' UPOWERBOX_2 and POCKETPOWERBOX use the same mapping for items 1 to 5.
                ' UPOWERBOX_2 also fills TextBox59 from item 6.
                Case az.bb.PEGASUS_UPOWERBOX_2
                    ' Items 1, 3, 4 and 5 are divided by 10 and item 2 is not. So raw values of
                    ' 125 in item 1 and 5 in item 2 show as 12.5 followed by mi.d1 and 5 followed
                    ' by mi.d19.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(1)) Then
                        TextBox37.Text = (mgh.HWDevice.INGRESSI_DIGITALI(1).Valore / 10).ToString & mi.d1
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(2)) Then
                        ' Item 2 is not divided, so a raw 5 shows as "5" followed by mi.d19.
                        TextBox40.Text = mgh.HWDevice.INGRESSI_DIGITALI(2).Valore.ToString & mi.d19
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(3)) Then
                        TextBox44.Text = (mgh.HWDevice.INGRESSI_DIGITALI(3).Valore / 10).ToString & mi.d1
                    End If
                    ' Items 4 and 5 take mi.d20 and mi.d17. This is the same pair of suffixes that
                    ' PEGASUS_UPOWERBOX puts on items 11 and 12.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(4)) Then
                        TextBox49.Text = (mgh.HWDevice.INGRESSI_DIGITALI(4).Valore / 10).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(5)) Then
                        TextBox54.Text = (mgh.HWDevice.INGRESSI_DIGITALI(5).Valore / 10).ToString & mi.d17
                    End If
                    ' TextBox59 is the only box that gets mi.d13 in this method. On POCKETPOWERBOX
                    ' the box keeps the raw text from before the Select Case.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(6)) Then
                        ' Dividing by 1 only turns the value into a Double, so 42 still shows as
                        ' "42".
                        TextBox59.Text = (mgh.HWDevice.INGRESSI_DIGITALI(6).Valore / 1).ToString & mi.d13
                    End If
                ' This branch repeats the UPOWERBOX_2 lines for items 1 to 5 word for word. A
                ' change to one of these mappings has to be made in both branches to keep the two
                ' models alike.
                Case az.bb.PEGASUS_POCKETPOWERBOX
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(1)) Then
                        TextBox37.Text = (mgh.HWDevice.INGRESSI_DIGITALI(1).Valore / 10).ToString & mi.d1
                    End If
                    ' As in UPOWERBOX_2, item 2 is shown unscaled, with only mi.d19 appended.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(2)) Then
                        TextBox40.Text = mgh.HWDevice.INGRESSI_DIGITALI(2).Valore.ToString & mi.d19
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(3)) Then
                        TextBox44.Text = (mgh.HWDevice.INGRESSI_DIGITALI(3).Valore / 10).ToString & mi.d1
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(4)) Then
                        TextBox49.Text = (mgh.HWDevice.INGRESSI_DIGITALI(4).Valore / 10).ToString & mi.d20
                    End If
                    ' Nothing is written after item 5. TextBox59, TextBox68 and TextBox73 keep the
                    ' raw values from before the Select Case, and TextBox92 onwards keep older
                    ' text.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(5)) Then
                        TextBox54.Text = (mgh.HWDevice.INGRESSI_DIGITALI(5).Valore / 10).ToString & mi.d17
                    End If
                ' Every item of this model is divided by 100. Items 7 and above are not written
                ' here, so TextBox68 and TextBox73 keep their raw values.
                Case az.bb.RIGRunner_4005i
                    ' A raw 1380 in item 1 becomes 13.8 followed by mi.d20, because
                    ' Double.ToString drops trailing zeros. Item 1 is the only one with mi.d20 in
                    ' this branch; items 2 to 6 all take mi.d17.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(1)) Then
                        TextBox37.Text = (mgh.HWDevice.INGRESSI_DIGITALI(1).Valore / 100).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(2)) Then
                        TextBox40.Text = (mgh.HWDevice.INGRESSI_DIGITALI(2).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(3)) Then
                        TextBox44.Text = (mgh.HWDevice.INGRESSI_DIGITALI(3).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(4)) Then
                        ' Every item in this branch is divided by 100, so the last two digits of
                        ' the raw value become the decimals: 512 shows as 5.12.
                        TextBox49.Text = (mgh.HWDevice.INGRESSI_DIGITALI(4).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(5)) Then
                        TextBox54.Text = (mgh.HWDevice.INGRESSI_DIGITALI(5).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(6)) Then
                        TextBox59.Text = (mgh.HWDevice.INGRESSI_DIGITALI(6).Valore / 100).ToString & mi.d17
                    End If

                ' EAGLE_4 and EAGLE_3 share the mapping for items 1 to 21. Only EAGLE_4 also reads
                ' items 22 to 24.
                Case az.bb.PRIMALUCELAB_EAGLE_4
                    ' The suffixes for items 1 to 15 follow a fixed pattern. Items 1 and 2 take
                    ' mi.d20, and from item 3 on, odd items take mi.d17 and even items take
                    ' mi.d20. A raw 2250 in item 4 shows as 22.5 followed by mi.d20.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(1)) Then
                        TextBox37.Text = (mgh.HWDevice.INGRESSI_DIGITALI(1).Valore / 100).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(2)) Then
                        TextBox40.Text = (mgh.HWDevice.INGRESSI_DIGITALI(2).Valore / 100).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(3)) Then
                        TextBox44.Text = (mgh.HWDevice.INGRESSI_DIGITALI(3).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(4)) Then
                        TextBox49.Text = (mgh.HWDevice.INGRESSI_DIGITALI(4).Valore / 100).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(5)) Then
                        TextBox54.Text = (mgh.HWDevice.INGRESSI_DIGITALI(5).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(6)) Then
                        TextBox59.Text = (mgh.HWDevice.INGRESSI_DIGITALI(6).Valore / 100).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(7)) Then
                        TextBox68.Text = (mgh.HWDevice.INGRESSI_DIGITALI(7).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(8)) Then
                        TextBox73.Text = (mgh.HWDevice.INGRESSI_DIGITALI(8).Valore / 100).ToString & mi.d20
                    End If
                    ' Items 9 to 15 go to TextBox92 to TextBox116 in steps of four. These are the
                    ' same boxes that PEGASUS_UPOWERBOX and Case Else use for items 9 onwards.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(9)) Then
                        TextBox92.Text = (mgh.HWDevice.INGRESSI_DIGITALI(9).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(10)) Then
                        TextBox96.Text = (mgh.HWDevice.INGRESSI_DIGITALI(10).Valore / 100).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(11)) Then
                        TextBox100.Text = (mgh.HWDevice.INGRESSI_DIGITALI(11).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(12)) Then
                        TextBox104.Text = (mgh.HWDevice.INGRESSI_DIGITALI(12).Valore / 100).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(13)) Then
                        TextBox108.Text = (mgh.HWDevice.INGRESSI_DIGITALI(13).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(14)) Then
                        TextBox112.Text = (mgh.HWDevice.INGRESSI_DIGITALI(14).Valore / 100).ToString & mi.d20
                    End If
                    ' Item 15 is the last one written before the gate on input 1. Items 1 to 15
                    ' are refreshed whatever input 1 reads.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(15)) Then
                        TextBox116.Text = (mgh.HWDevice.INGRESSI_DIGITALI(15).Valore / 100).ToString & mi.d17
                    End If

                    ' Items 16 to 22 are scaled only while input 1 reads ALTO. Otherwise the boxes
                    ' for items 16 to 21 get mi.d18. The test uses the raw Valore of input 1, not
                    ' the value divided by 100 that was written to TextBox37 above.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(1)) AndAlso mgh.HWDevice.INGRESSI_DIGITALI.Item(1).Valore = IngressoDigitale.STATO.ALTO Then
                        ' Inside the gate, items 16 and 18 take mi.d1 and item 17 takes mi.d19.
                        ' These three have no -1 check, so a raw -1 in one of them would show as
                        ' -0.01 with its suffix.
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(16)) Then
                            TextBox128.Text = (mgh.HWDevice.INGRESSI_DIGITALI(16).Valore / 100).ToString & mi.d1
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(17)) Then
                            TextBox134.Text = (mgh.HWDevice.INGRESSI_DIGITALI(17).Valore / 100).ToString & mi.d19
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(18)) Then
                            TextBox141.Text = (mgh.HWDevice.INGRESSI_DIGITALI(18).Valore / 100).ToString & mi.d1
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(19)) Then
                            ' The -1 check comes before scaling. Without it, -1 would print as
                            ' -0.01 (-1 / 100) instead of mi.d18.
                            If mgh.HWDevice.INGRESSI_DIGITALI(19).Valore = -1 Then
                                ' mi.d18 is also the text the else branch puts in this box. The
                                ' same text therefore appears whether input 1 is not ALTO or item
                                ' 19 is -1.
                                TextBox146.Text = mi.d18
                            Else
                                ' A raw 1875 shows as 18.75 followed by mi.d1.
                                TextBox146.Text = (mgh.HWDevice.INGRESSI_DIGITALI(19).Valore / 100).ToString & mi.d1
                            End If
                        End If
                        ' Item 20 follows the same -1 rule as item 19, with its text in
                        ' TextBox152.
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(20)) Then
                            If mgh.HWDevice.INGRESSI_DIGITALI(20).Valore = -1 Then
                                TextBox152.Text = mi.d18
                            Else
                                TextBox152.Text = (mgh.HWDevice.INGRESSI_DIGITALI(20).Valore / 100).ToString & mi.d1
                            End If
                        End If
                        ' Item 21 follows the same rule, with its text in TextBox153. TextBox146,
                        ' 152 and 153 are the three boxes that can show mi.d18 for either reason.
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(21)) Then
                            If mgh.HWDevice.INGRESSI_DIGITALI(21).Valore = -1 Then
                                TextBox153.Text = mi.d18
                            Else
                                TextBox153.Text = (mgh.HWDevice.INGRESSI_DIGITALI(21).Valore / 100).ToString & mi.d1
                            End If
                        End If
                        ' Item 22 is the only item in the gate that is not divided by 100, and the
                        ' only one in the method with mi.d16.
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(22)) Then
                            If mgh.HWDevice.INGRESSI_DIGITALI(22).Valore = -1 Then
                                TextBox165.Text = mi.d18
                            Else
                                ' Dividing by 1 only converts to Double, so 42 shows as "42"
                                ' followed by mi.d16.
                                TextBox165.Text = (mgh.HWDevice.INGRESSI_DIGITALI(22).Valore / 1).ToString & mi.d16
                            End If
                        End If
                    Else
                        ' This branch does not touch TextBox165. It keeps the last item 22 value
                        ' shown while input 1 was ALTO.
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(16)) Then
                            ' Each box is set to mi.d18 only when its own entry exists. If entry
                            ' 16 is Nothing, TextBox128 keeps what it showed before, which may be
                            ' a scaled reading from a time when input 1 was ALTO.
                            TextBox128.Text = mi.d18
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(17)) Then
                            TextBox134.Text = mi.d18
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(18)) Then
                            TextBox141.Text = mi.d18
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(19)) Then
                            TextBox146.Text = mi.d18
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(20)) Then
                            TextBox152.Text = mi.d18
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(21)) Then
                            TextBox153.Text = mi.d18
                        End If
                    End If

                    ' Items 23 and 24 are refreshed whatever the state of input 1. Their scaled
                    ' values get no suffix, so 1234 shows as just "12.34".
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(23)) Then
                        ' A raw -1 shows as mi.d18 here, just as inside the gate. Any other value
                        ' is divided by 100.
                        If mgh.HWDevice.INGRESSI_DIGITALI(23).Valore = -1 Then
                            TextBox169.Text = mi.d18
                        Else
                            ' A raw 2050 becomes "20.5".
                            TextBox169.Text = (mgh.HWDevice.INGRESSI_DIGITALI(23).Valore / 100).ToString
                        End If
                    End If
                    ' Item 24 goes to TextBox168 and item 23 to TextBox169, so the box numbers run
                    ' opposite to the item order.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(24)) Then
                        If mgh.HWDevice.INGRESSI_DIGITALI(24).Valore = -1 Then
                            TextBox168.Text = mi.d18
                        Else
                            TextBox168.Text = (mgh.HWDevice.INGRESSI_DIGITALI(24).Valore / 100).ToString
                        End If
                    End If

                ' This follows the same mapping as EAGLE_4 for items 1 to 21. There is no item 22,
                ' so TextBox165 is not written for this model.
                Case az.bb.PRIMALUCELAB_EAGLE_3
                    ' These lines for items 1 to 15 match EAGLE_4 line for line, suffixes
                    ' included. EAGLE_3 never writes items 23 or 24, so TextBox169 and TextBox168
                    ' keep whatever was in them.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(1)) Then
                        TextBox37.Text = (mgh.HWDevice.INGRESSI_DIGITALI(1).Valore / 100).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(2)) Then
                        TextBox40.Text = (mgh.HWDevice.INGRESSI_DIGITALI(2).Valore / 100).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(3)) Then
                        TextBox44.Text = (mgh.HWDevice.INGRESSI_DIGITALI(3).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(4)) Then
                        TextBox49.Text = (mgh.HWDevice.INGRESSI_DIGITALI(4).Valore / 100).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(5)) Then
                        TextBox54.Text = (mgh.HWDevice.INGRESSI_DIGITALI(5).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(6)) Then
                        TextBox59.Text = (mgh.HWDevice.INGRESSI_DIGITALI(6).Valore / 100).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(7)) Then
                        TextBox68.Text = (mgh.HWDevice.INGRESSI_DIGITALI(7).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(8)) Then
                        TextBox73.Text = (mgh.HWDevice.INGRESSI_DIGITALI(8).Valore / 100).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(9)) Then
                        TextBox92.Text = (mgh.HWDevice.INGRESSI_DIGITALI(9).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(10)) Then
                        TextBox96.Text = (mgh.HWDevice.INGRESSI_DIGITALI(10).Valore / 100).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(11)) Then
                        TextBox100.Text = (mgh.HWDevice.INGRESSI_DIGITALI(11).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(12)) Then
                        TextBox104.Text = (mgh.HWDevice.INGRESSI_DIGITALI(12).Valore / 100).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(13)) Then
                        TextBox108.Text = (mgh.HWDevice.INGRESSI_DIGITALI(13).Valore / 100).ToString & mi.d17
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(14)) Then
                        TextBox112.Text = (mgh.HWDevice.INGRESSI_DIGITALI(14).Valore / 100).ToString & mi.d20
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(15)) Then
                        TextBox116.Text = (mgh.HWDevice.INGRESSI_DIGITALI(15).Valore / 100).ToString & mi.d17
                    End If

                    ' This gate works the same as in EAGLE_4. While input 1 is not ALTO, the boxes
                    ' for items 16 to 21 show mi.d18.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(1)) AndAlso mgh.HWDevice.INGRESSI_DIGITALI.Item(1).Valore = IngressoDigitale.STATO.ALTO Then
                        ' The two EAGLE branches hold separate copies of this gate. A change to
                        ' the rule must be made in both, or the two models will diverge.
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(16)) Then
                            TextBox128.Text = (mgh.HWDevice.INGRESSI_DIGITALI(16).Valore / 100).ToString & mi.d1
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(17)) Then
                            TextBox134.Text = (mgh.HWDevice.INGRESSI_DIGITALI(17).Valore / 100).ToString & mi.d19
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(18)) Then
                            TextBox141.Text = (mgh.HWDevice.INGRESSI_DIGITALI(18).Valore / 100).ToString & mi.d1
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(19)) Then
                            ' As in EAGLE_4, a -1 in items 19 to 21 shows mi.d18. Other values are
                            ' divided by 100 and followed by mi.d1.
                            If mgh.HWDevice.INGRESSI_DIGITALI(19).Valore = -1 Then
                                TextBox146.Text = mi.d18
                            Else
                                TextBox146.Text = (mgh.HWDevice.INGRESSI_DIGITALI(19).Valore / 100).ToString & mi.d1
                            End If
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(20)) Then
                            If mgh.HWDevice.INGRESSI_DIGITALI(20).Valore = -1 Then
                                TextBox152.Text = mi.d18
                            Else
                                TextBox152.Text = (mgh.HWDevice.INGRESSI_DIGITALI(20).Valore / 100).ToString & mi.d1
                            End If
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(21)) Then
                            If mgh.HWDevice.INGRESSI_DIGITALI(21).Valore = -1 Then
                                TextBox153.Text = mi.d18
                            Else
                                TextBox153.Text = (mgh.HWDevice.INGRESSI_DIGITALI(21).Valore / 100).ToString & mi.d1
                            End If
                        End If
                    Else
                        ' As in EAGLE_4, a Nothing entry leaves its box unchanged, so only present
                        ' entries are switched to mi.d18.
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(16)) Then
                            TextBox128.Text = mi.d18
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(17)) Then
                            TextBox134.Text = mi.d18
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(18)) Then
                            TextBox141.Text = mi.d18
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(19)) Then
                            TextBox146.Text = mi.d18
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(20)) Then
                            TextBox152.Text = mi.d18
                        End If
                        If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(21)) Then
                            TextBox153.Text = mi.d18
                        End If
                    End If

                ' Unlisted device codes show items 9 to 24 as stored, with no scaling and no
                ' suffix. Items 1 to 8 already carry the raw values written before the Select
                ' Case.
                Case Else

                    ' Nothing in this branch touches TextBox37 to TextBox73. Those boxes keep what
                    ' the block before the Select Case wrote.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(9)) Then
                        ' No branch here checks for -1, so a raw -1 prints as "-1" rather than
                        ' mi.d18 as it does in the EAGLE branches.
                        TextBox92.Text = mgh.HWDevice.INGRESSI_DIGITALI(9).Valore.ToString
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(10)) Then
                        TextBox96.Text = mgh.HWDevice.INGRESSI_DIGITALI(10).Valore.ToString
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(11)) Then
                        TextBox100.Text = mgh.HWDevice.INGRESSI_DIGITALI(11).Valore.ToString
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(12)) Then
                        TextBox104.Text = mgh.HWDevice.INGRESSI_DIGITALI(12).Valore.ToString
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(13)) Then
                        TextBox108.Text = mgh.HWDevice.INGRESSI_DIGITALI(13).Valore.ToString
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(14)) Then
                        TextBox112.Text = mgh.HWDevice.INGRESSI_DIGITALI(14).Valore.ToString
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(15)) Then
                        TextBox116.Text = mgh.HWDevice.INGRESSI_DIGITALI(15).Valore.ToString
                    End If
                    ' Items 16 to 21 are written here whatever input 1 reads, because this branch
                    ' has no gate on input 1.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(16)) Then
                        TextBox128.Text = mgh.HWDevice.INGRESSI_DIGITALI(16).Valore.ToString
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(17)) Then
                        TextBox134.Text = mgh.HWDevice.INGRESSI_DIGITALI(17).Valore.ToString
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(18)) Then
                        TextBox141.Text = mgh.HWDevice.INGRESSI_DIGITALI(18).Valore.ToString
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(19)) Then
                        TextBox146.Text = mgh.HWDevice.INGRESSI_DIGITALI(19).Valore.ToString
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(20)) Then
                        TextBox152.Text = mgh.HWDevice.INGRESSI_DIGITALI(20).Valore.ToString
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(21)) Then
                        TextBox153.Text = mgh.HWDevice.INGRESSI_DIGITALI(21).Valore.ToString
                    End If
                    ' TextBox165 gets item 22 raw here. EAGLE_4 shows it through /1 with mi.d16,
                    ' and no other branch writes it.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(22)) Then
                        TextBox165.Text = mgh.HWDevice.INGRESSI_DIGITALI(22).Valore.ToString
                    End If
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(23)) Then
                        TextBox169.Text = mgh.HWDevice.INGRESSI_DIGITALI(23).Valore.ToString
                    End If
                    ' Item 24 is the highest input index read anywhere in this method.
                    If Not IsNothing(mgh.HWDevice.INGRESSI_DIGITALI.Item(24)) Then
                        TextBox168.Text = mgh.HWDevice.INGRESSI_DIGITALI(24).Valore.ToString
                    End If

            End Select

            '--------------------STATO METEO-------------------------------------------------
            If Not IsNothing(mgh.HWDevice.METEO.Item(1)) Then
                ' Weather values are shown exactly as stored, with no scaling and no suffix.
                TextBox505.Text = mgh.HWDevice.METEO(1).Valore.ToString
            End If
            ' Weather items 1 to 6 go to TextBox505, 384, 386, 388, 109 and 390. This block runs
            ' after the Select Case, so the device code does not change how they are shown.
            If Not IsNothing(mgh.HWDevice.METEO.Item(2)) Then
                TextBox384.Text = mgh.HWDevice.METEO(2).Valore.ToString
            End If
            If Not IsNothing(mgh.HWDevice.METEO.Item(3)) Then
                TextBox386.Text = mgh.HWDevice.METEO(3).Valore.ToString
            End If
            If Not IsNothing(mgh.HWDevice.METEO.Item(4)) Then
                TextBox388.Text = mgh.HWDevice.METEO(4).Valore.ToString
            End If
            If Not IsNothing(mgh.HWDevice.METEO.Item(5)) Then
                TextBox109.Text = mgh.HWDevice.METEO(5).Valore.ToString
            End If
            ' METEO(6) is the last weather entry read; higher entries have no box in this method.
            If Not IsNothing(mgh.HWDevice.METEO.Item(6)) Then
                TextBox390.Text = mgh.HWDevice.METEO(6).Valore.ToString
            End If

            '-----------------Automazione--------------------------------
            If Not IsNothing(mgh.HWDevice.AUTOMAZIONE.Item(1)) Then
                ' For each automation channel at most one of the three lights is green, because
                ' Valore can match only one state. A value other than these three turns all three
                ' red. The first box of each group follows TERZO_RELE, not PRIMO_RELE.
                If mgh.HWDevice.AUTOMAZIONE(1).Valore = UscitaAutomazione.STATO.TERZO_RELE Then
                    ' All three lights of a group get an image on every pass where the channel
                    ' entry exists, so none of them keeps a stale green. A change from TERZO_RELE
                    ' to PRIMO_RELE turns P74 red and PictureBox87 green in the same call.
                    P74.Image = Green_Light
                Else
                    P74.Image = Red_Light
                End If
                ' Valore is read again for each of the three comparisons instead of being held
                ' once in a local.
                If mgh.HWDevice.AUTOMAZIONE(1).Valore = UscitaAutomazione.STATO.PRIMO_RELE Then
                    PictureBox87.Image = Green_Light
                Else
                    PictureBox87.Image = Red_Light
                End If
                ' SECONDO_RELE lights the third box of the group, PictureBox102.
                If mgh.HWDevice.AUTOMAZIONE(1).Valore = UscitaAutomazione.STATO.SECONDO_RELE Then
                    PictureBox102.Image = Green_Light
                Else
                    PictureBox102.Image = Red_Light
                End If
            End If
            ' This uses the same three-light mapping as channel 1, with TERZO_RELE on the first
            ' box.
            If Not IsNothing(mgh.HWDevice.AUTOMAZIONE.Item(2)) Then
                ' Channel 2 uses PictureBox70, 88 and 103, for TERZO_RELE, PRIMO_RELE and
                ' SECONDO_RELE in that order.
                If mgh.HWDevice.AUTOMAZIONE(2).Valore = UscitaAutomazione.STATO.TERZO_RELE Then
                    PictureBox70.Image = Green_Light
                Else
                    PictureBox70.Image = Red_Light
                End If
                If mgh.HWDevice.AUTOMAZIONE(2).Valore = UscitaAutomazione.STATO.PRIMO_RELE Then
                    PictureBox88.Image = Green_Light
                Else
                    PictureBox88.Image = Red_Light
                End If
                If mgh.HWDevice.AUTOMAZIONE(2).Valore = UscitaAutomazione.STATO.SECONDO_RELE Then
                    PictureBox103.Image = Green_Light
                Else
                    PictureBox103.Image = Red_Light
                End If
            End If

            ' This uses the same three-light mapping, with TERZO_RELE on the first box.
            If Not IsNothing(mgh.HWDevice.AUTOMAZIONE.Item(3)) Then
                ' Channel 3 uses PictureBox55, 71 and 89, in the same state order.
                If mgh.HWDevice.AUTOMAZIONE(3).Valore = UscitaAutomazione.STATO.TERZO_RELE Then
                    PictureBox55.Image = Green_Light
                Else
                    PictureBox55.Image = Red_Light
                End If
                If mgh.HWDevice.AUTOMAZIONE(3).Valore = UscitaAutomazione.STATO.PRIMO_RELE Then
                    PictureBox71.Image = Green_Light
                Else
                    PictureBox71.Image = Red_Light
                End If
                If mgh.HWDevice.AUTOMAZIONE(3).Valore = UscitaAutomazione.STATO.SECONDO_RELE Then
                    PictureBox89.Image = Green_Light
                Else
                    PictureBox89.Image = Red_Light
                End If
            End If

            ' This uses the same three-light mapping, with TERZO_RELE on the first box.
            If Not IsNothing(mgh.HWDevice.AUTOMAZIONE.Item(4)) Then
                ' Channel 4 uses PictureBox73, 91 and 105. If the channel entry is Nothing, all
                ' three of its boxes keep their previous images.
                If mgh.HWDevice.AUTOMAZIONE(4).Valore = UscitaAutomazione.STATO.TERZO_RELE Then
                    PictureBox73.Image = Green_Light
                Else
                    PictureBox73.Image = Red_Light
                End If
                If mgh.HWDevice.AUTOMAZIONE(4).Valore = UscitaAutomazione.STATO.PRIMO_RELE Then
                    PictureBox91.Image = Green_Light
                Else
                    PictureBox91.Image = Red_Light
                End If
                If mgh.HWDevice.AUTOMAZIONE(4).Valore = UscitaAutomazione.STATO.SECONDO_RELE Then
                    PictureBox105.Image = Green_Light
                Else
                    PictureBox105.Image = Red_Light
                End If
            End If
            '-------------------- LETTURA TELEMETRIA DOME -------------------------------------------------
            If Not IsNothing(mgh.HWDevice.AUTOMAZIONE.Item(1)) Then
                ' The AUTOMAZIONE values that drive the lights above are also shown here as text.
                ' Channels 1 to 8 are written here, while only channels 1 to 4 have lights.
                TextBox33.Text = mgh.HWDevice.AUTOMAZIONE(1).Valore.ToString
            End If
            ' The channel text boxes run from TextBox33 to TextBox42 but skip TextBox37 and
            ' TextBox40, which show inputs 1 and 2 above.
            If Not IsNothing(mgh.HWDevice.AUTOMAZIONE.Item(2)) Then
                TextBox34.Text = mgh.HWDevice.AUTOMAZIONE(2).Valore.ToString
            End If
            If Not IsNothing(mgh.HWDevice.AUTOMAZIONE.Item(3)) Then
                TextBox35.Text = mgh.HWDevice.AUTOMAZIONE(3).Valore.ToString
            End If
            If Not IsNothing(mgh.HWDevice.AUTOMAZIONE.Item(4)) Then
                TextBox36.Text = mgh.HWDevice.AUTOMAZIONE(4).Valore.ToString
            End If
            If Not IsNothing(mgh.HWDevice.AUTOMAZIONE.Item(5)) Then
                TextBox38.Text = mgh.HWDevice.AUTOMAZIONE(5).Valore.ToString
            End If
            If Not IsNothing(mgh.HWDevice.AUTOMAZIONE.Item(6)) Then
                TextBox39.Text = mgh.HWDevice.AUTOMAZIONE(6).Valore.ToString
            End If
            If Not IsNothing(mgh.HWDevice.AUTOMAZIONE.Item(7)) Then
                TextBox41.Text = mgh.HWDevice.AUTOMAZIONE(7).Valore.ToString
            End If
            ' Channel 8 is the last entry read before the Catch. Reaching this line without an
            ' exception means every group in this pass was refreshed.
            If Not IsNothing(mgh.HWDevice.AUTOMAZIONE.Item(8)) Then
                TextBox42.Text = mgh.HWDevice.AUTOMAZIONE(8).Valore.ToString
            End If
        Catch ex As Exception
            ' GetCurrentMethod.Name gives "bix", so the log entry names this method ahead of the
            ' exception message. The exception is not rethrown, so the caller is not told that the
            ' refresh stopped part way.
            Globali.Log.ScrivoLogger(Livello.ERRORE, System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & ex.Message, mi.d21, mi.d22)
        End Try
    End Sub

End Class
