Partial Public NotInheritable Class FinestraPrincipale
    Inherits Form

    ''' <summary>
    ''' Sets up the main window for real instruments, or hands over to the demo setup. Every control
    ''' touched here gets a fixed value that does not depend on its earlier state, so calling this
    ''' again gives the same window.
    ''' </summary>
    Private Sub ImpostaInterfacciaStrumentazione()

        ' The demo check comes before anything else. In demo mode EseguiProceduraEquipaggiamento
        ' never runs, and this method neither enables a command nor changes a panel.
        If Programma.Opzioni.adu = ci.cj.Demo Then

            ' Only an exact match with ci.cj.Demo reaches this call, and every other value of adu
            ' takes the instrument path below. There is no handler in this method, so an exception
            ' from ImpostaInterfacciaDemo passes straight to the caller.
            ImpostaInterfacciaDemo()

            ' Without this exit, demo mode would also run the equipment procedure and then enable
            ' the commands and reset every panel after ImpostaInterfacciaDemo.
            Exit Sub

        End If

        ' This runs before the commands are enabled. Nothing here catches errors, so if it throws,
        ' the commands and panels keep the state they had before the call.
        Call EseguiProceduraEquipaggiamento()

        ' The four main commands are enabled only on the instrument path. Nothing here disables
        ' them, so a later switch to demo mode has to turn them off elsewhere.
        ctl_Comando1.Enabled = True
        ' Enabled is set on ctl_Comando1 to ctl_Comando4 one at a time, in ascending order.
        ' Nothing loops over the commands, so a new command needs its own line here to be switched
        ' on.
        ctl_Comando2.Enabled = True
        ctl_Comando3.Enabled = True
        ' This method only ever sets Enabled to True. A command that was off for any reason
        ' becomes usable once its line runs, and all four are on before the first panel is
        ' touched.
        ctl_Comando4.Enabled = True

        ' Each control is set to an explicit True or False, so its state never depends on what the
        ' designer or an earlier call left. In all, 84 of the 465 elements are hidden and 381 are
        ' shown. Changing any single line changes that count. Under Windows Forms, a control set
        ' to visible only appears if its parent container is visible too.
        ctl_Interfaccia001.Visible = False
        ' As with any Windows Forms control property, these assignments must run on the thread
        ' that created the form's controls. Nothing here marshals the call to that thread.
        ctl_Interfaccia002.Visible = False
        ctl_Interfaccia003.Visible = False
        ctl_Interfaccia004.Visible = False
        ctl_Interfaccia005.Visible = False
        ctl_Interfaccia006.Visible = False
        ctl_Interfaccia007.Visible = False
        ctl_Interfaccia008.Visible = False
        ctl_Interfaccia009.Visible = False
        ctl_Interfaccia010.Visible = False
        ctl_Interfaccia011.Visible = False
        ctl_Interfaccia012.Visible = False
        ctl_Interfaccia013.Visible = False
        ctl_Interfaccia014.Visible = False
        ' Once this line runs, 15 of the 84 hidden settings are done and no element has been shown
        ' yet.
        ctl_Interfaccia015.Visible = False
        ' Element 016 is the first one shown. Elements 001 to 015 (fifteen controls) are all
        ' hidden.
        ctl_Interfaccia016.Visible = True
        ' From 017 to 043 the states repeat in threes: hidden, shown, shown. Elements 017, 020,
        ' 023 and so on up to 041 are hidden, nine controls in all. When adding or moving an
        ' element in this range, keep the step of three or the pattern breaks.
        ctl_Interfaccia017.Visible = False
        ' Within 017 to 043, element n is hidden exactly when n − 17 divides by 3. For 029, 29 −
        ' 17 = 12, which divides by 3, so it is hidden. For 031, 14 leaves a remainder of 2, so it
        ' is shown.
        ctl_Interfaccia018.Visible = True
        ctl_Interfaccia019.Visible = True
        ctl_Interfaccia020.Visible = False
        ctl_Interfaccia021.Visible = True
        ctl_Interfaccia022.Visible = True
        ctl_Interfaccia023.Visible = False
        ctl_Interfaccia024.Visible = True
        ctl_Interfaccia025.Visible = True
        ctl_Interfaccia026.Visible = False
        ctl_Interfaccia027.Visible = True
        ctl_Interfaccia028.Visible = True
        ctl_Interfaccia029.Visible = False
        ctl_Interfaccia030.Visible = True
        ctl_Interfaccia031.Visible = True
        ctl_Interfaccia032.Visible = False
        ctl_Interfaccia033.Visible = True
        ctl_Interfaccia034.Visible = True
        ctl_Interfaccia035.Visible = False
        ctl_Interfaccia036.Visible = True
        ctl_Interfaccia037.Visible = True
        ctl_Interfaccia038.Visible = False
        ctl_Interfaccia039.Visible = True
        ctl_Interfaccia040.Visible = True
        ' 041 is the last hidden element of this range, since 41 − 17 = 24 divides by 3. 042 and
        ' 043 complete the final triple, so the range holds 27 elements: 9 hidden and 18 shown.
        ctl_Interfaccia041.Visible = False
        ctl_Interfaccia042.Visible = True
        ' Through 043 the totals are 24 hidden and 19 shown (the 18 here plus 016). They add to
        ' 43, one setting for each element so far.
        ctl_Interfaccia043.Visible = True
        ' Elements 044 to 067 are all shown, 24 controls with no gaps.
        ctl_Interfaccia044.Visible = True
        ' This run takes the shown total from 19 to 43 while the hidden total stays at 24, so at
        ' 067 the count is 67 settings in all.
        ctl_Interfaccia045.Visible = True
        ctl_Interfaccia046.Visible = True
        ctl_Interfaccia047.Visible = True
        ctl_Interfaccia048.Visible = True
        ctl_Interfaccia049.Visible = True
        ctl_Interfaccia050.Visible = True
        ctl_Interfaccia051.Visible = True
        ctl_Interfaccia052.Visible = True
        ctl_Interfaccia053.Visible = True
        ctl_Interfaccia054.Visible = True
        ctl_Interfaccia055.Visible = True
        ctl_Interfaccia056.Visible = True
        ctl_Interfaccia057.Visible = True
        ctl_Interfaccia058.Visible = True
        ctl_Interfaccia059.Visible = True
        ctl_Interfaccia060.Visible = True
        ctl_Interfaccia061.Visible = True
        ctl_Interfaccia062.Visible = True
        ctl_Interfaccia063.Visible = True
        ctl_Interfaccia064.Visible = True
        ctl_Interfaccia065.Visible = True
        ctl_Interfaccia066.Visible = True
        ctl_Interfaccia067.Visible = True
        ' The three-step pattern returns here. Elements 068, 071, 074, 077, 080, 083, 086 and 089
        ' are hidden, eight controls, and the two after each of them are shown.
        ctl_Interfaccia068.Visible = False
        ' Here the test is whether n − 68 divides by 3. For 080, 12 divides, so it is hidden. For
        ' 082, 14 leaves a remainder of 2, so it is shown. The range 068 to 091 holds 24 elements,
        ' eight triples.
        ctl_Interfaccia069.Visible = True
        ctl_Interfaccia070.Visible = True
        ctl_Interfaccia071.Visible = False
        ctl_Interfaccia072.Visible = True
        ctl_Interfaccia073.Visible = True
        ctl_Interfaccia074.Visible = False
        ctl_Interfaccia075.Visible = True
        ctl_Interfaccia076.Visible = True
        ctl_Interfaccia077.Visible = False
        ctl_Interfaccia078.Visible = True
        ctl_Interfaccia079.Visible = True
        ctl_Interfaccia080.Visible = False
        ctl_Interfaccia081.Visible = True
        ctl_Interfaccia082.Visible = True
        ctl_Interfaccia083.Visible = False
        ctl_Interfaccia084.Visible = True
        ctl_Interfaccia085.Visible = True
        ctl_Interfaccia086.Visible = False
        ctl_Interfaccia087.Visible = True
        ctl_Interfaccia088.Visible = True
        ctl_Interfaccia089.Visible = False
        ctl_Interfaccia090.Visible = True
        ' After 091 the tally stands at 32 hidden and 59 shown, 91 settings in all.
        ctl_Interfaccia091.Visible = True
        ' Elements 092 to 129 are all shown, 38 controls.
        ctl_Interfaccia092.Visible = True
        ' Adding these 38 shown elements gives 97 shown and 32 hidden at 129.
        ctl_Interfaccia093.Visible = True
        ctl_Interfaccia094.Visible = True
        ctl_Interfaccia095.Visible = True
        ctl_Interfaccia096.Visible = True
        ctl_Interfaccia097.Visible = True
        ctl_Interfaccia098.Visible = True
        ctl_Interfaccia099.Visible = True
        ' From here the names carry three plain digits instead of a leading zero. Every name in
        ' the method has three digits, so the lines sort in the same order as their numbers.
        ctl_Interfaccia100.Visible = True
        ctl_Interfaccia101.Visible = True
        ctl_Interfaccia102.Visible = True
        ctl_Interfaccia103.Visible = True
        ctl_Interfaccia104.Visible = True
        ctl_Interfaccia105.Visible = True
        ctl_Interfaccia106.Visible = True
        ctl_Interfaccia107.Visible = True
        ctl_Interfaccia108.Visible = True
        ctl_Interfaccia109.Visible = True
        ctl_Interfaccia110.Visible = True
        ctl_Interfaccia111.Visible = True
        ctl_Interfaccia112.Visible = True
        ctl_Interfaccia113.Visible = True
        ctl_Interfaccia114.Visible = True
        ctl_Interfaccia115.Visible = True
        ctl_Interfaccia116.Visible = True
        ctl_Interfaccia117.Visible = True
        ctl_Interfaccia118.Visible = True
        ctl_Interfaccia119.Visible = True
        ctl_Interfaccia120.Visible = True
        ctl_Interfaccia121.Visible = True
        ctl_Interfaccia122.Visible = True
        ctl_Interfaccia123.Visible = True
        ctl_Interfaccia124.Visible = True
        ctl_Interfaccia125.Visible = True
        ctl_Interfaccia126.Visible = True
        ctl_Interfaccia127.Visible = True
        ctl_Interfaccia128.Visible = True
        ctl_Interfaccia129.Visible = True
        ' Elements 130 to 153 are all hidden, a block of 24 controls. It has the same size as the
        ' hidden block at 336 to 359.
        ctl_Interfaccia130.Visible = False
        ' These 24 lines raise the hidden tally from 32 to 56 while the shown tally stays at 97,
        ' so the count reaches 153.
        ctl_Interfaccia131.Visible = False
        ctl_Interfaccia132.Visible = False
        ctl_Interfaccia133.Visible = False
        ctl_Interfaccia134.Visible = False
        ctl_Interfaccia135.Visible = False
        ctl_Interfaccia136.Visible = False
        ctl_Interfaccia137.Visible = False
        ctl_Interfaccia138.Visible = False
        ctl_Interfaccia139.Visible = False
        ctl_Interfaccia140.Visible = False
        ctl_Interfaccia141.Visible = False
        ctl_Interfaccia142.Visible = False
        ctl_Interfaccia143.Visible = False
        ctl_Interfaccia144.Visible = False
        ctl_Interfaccia145.Visible = False
        ctl_Interfaccia146.Visible = False
        ctl_Interfaccia147.Visible = False
        ctl_Interfaccia148.Visible = False
        ctl_Interfaccia149.Visible = False
        ctl_Interfaccia150.Visible = False
        ctl_Interfaccia151.Visible = False
        ctl_Interfaccia152.Visible = False
        ctl_Interfaccia153.Visible = False
        ' Elements 154 to 183 are all shown, 30 controls.
        ctl_Interfaccia154.Visible = True
        ' This run of 30 lifts the shown tally from 97 to 127, so at 183 it reads 56 hidden and
        ' 127 shown.
        ctl_Interfaccia155.Visible = True
        ctl_Interfaccia156.Visible = True
        ctl_Interfaccia157.Visible = True
        ctl_Interfaccia158.Visible = True
        ctl_Interfaccia159.Visible = True
        ctl_Interfaccia160.Visible = True
        ctl_Interfaccia161.Visible = True
        ctl_Interfaccia162.Visible = True
        ctl_Interfaccia163.Visible = True
        ctl_Interfaccia164.Visible = True
        ctl_Interfaccia165.Visible = True
        ctl_Interfaccia166.Visible = True
        ctl_Interfaccia167.Visible = True
        ctl_Interfaccia168.Visible = True
        ctl_Interfaccia169.Visible = True
        ctl_Interfaccia170.Visible = True
        ctl_Interfaccia171.Visible = True
        ctl_Interfaccia172.Visible = True
        ctl_Interfaccia173.Visible = True
        ctl_Interfaccia174.Visible = True
        ctl_Interfaccia175.Visible = True
        ctl_Interfaccia176.Visible = True
        ctl_Interfaccia177.Visible = True
        ctl_Interfaccia178.Visible = True
        ctl_Interfaccia179.Visible = True
        ctl_Interfaccia180.Visible = True
        ctl_Interfaccia181.Visible = True
        ctl_Interfaccia182.Visible = True
        ' 183 is the last of the 30. The next line starts a short step-three range, so 183 and 184
        ' end up in opposite states.
        ctl_Interfaccia183.Visible = True
        ' The three-step pattern appears once more, briefly. Elements 184, 187, 190 and 193 are
        ' hidden, four controls, and the others in the range are shown.
        ctl_Interfaccia184.Visible = False
        ' With the test n − 184 dividing by 3, 190 gives 6 and is hidden, while 191 gives 7, which
        ' leaves 1, and is shown. The range 184 to 195 is 12 elements, four triples, adding 4
        ' hidden and 8 shown.
        ctl_Interfaccia185.Visible = True
        ctl_Interfaccia186.Visible = True
        ctl_Interfaccia187.Visible = False
        ctl_Interfaccia188.Visible = True
        ctl_Interfaccia189.Visible = True
        ctl_Interfaccia190.Visible = False
        ctl_Interfaccia191.Visible = True
        ctl_Interfaccia192.Visible = True
        ctl_Interfaccia193.Visible = False
        ctl_Interfaccia194.Visible = True
        ' With 195 done, the tally is 60 hidden and 135 shown, 195 settings in all.
        ctl_Interfaccia195.Visible = True
        ' Elements 194 to 335 are all shown, 142 controls in a row.
        ctl_Interfaccia196.Visible = True
        ' The assignments in this run start at 196 and end at 335, 140 lines, which lifts the
        ' shown tally from 135 to 275. Together with 194 and 195 above, the all-shown stretch
        ' covers the 142 elements counted in the comment.
        ctl_Interfaccia197.Visible = True
        ctl_Interfaccia198.Visible = True
        ctl_Interfaccia199.Visible = True
        ctl_Interfaccia200.Visible = True
        ctl_Interfaccia201.Visible = True
        ctl_Interfaccia202.Visible = True
        ctl_Interfaccia203.Visible = True
        ctl_Interfaccia204.Visible = True
        ctl_Interfaccia205.Visible = True
        ctl_Interfaccia206.Visible = True
        ctl_Interfaccia207.Visible = True
        ctl_Interfaccia208.Visible = True
        ctl_Interfaccia209.Visible = True
        ctl_Interfaccia210.Visible = True
        ctl_Interfaccia211.Visible = True
        ctl_Interfaccia212.Visible = True
        ctl_Interfaccia213.Visible = True
        ctl_Interfaccia214.Visible = True
        ctl_Interfaccia215.Visible = True
        ctl_Interfaccia216.Visible = True
        ctl_Interfaccia217.Visible = True
        ctl_Interfaccia218.Visible = True
        ctl_Interfaccia219.Visible = True
        ctl_Interfaccia220.Visible = True
        ctl_Interfaccia221.Visible = True
        ctl_Interfaccia222.Visible = True
        ctl_Interfaccia223.Visible = True
        ctl_Interfaccia224.Visible = True
        ctl_Interfaccia225.Visible = True
        ctl_Interfaccia226.Visible = True
        ctl_Interfaccia227.Visible = True
        ctl_Interfaccia228.Visible = True
        ctl_Interfaccia229.Visible = True
        ctl_Interfaccia230.Visible = True
        ctl_Interfaccia231.Visible = True
        ctl_Interfaccia232.Visible = True
        ctl_Interfaccia233.Visible = True
        ctl_Interfaccia234.Visible = True
        ctl_Interfaccia235.Visible = True
        ctl_Interfaccia236.Visible = True
        ctl_Interfaccia237.Visible = True
        ctl_Interfaccia238.Visible = True
        ctl_Interfaccia239.Visible = True
        ctl_Interfaccia240.Visible = True
        ctl_Interfaccia241.Visible = True
        ctl_Interfaccia242.Visible = True
        ctl_Interfaccia243.Visible = True
        ctl_Interfaccia244.Visible = True
        ctl_Interfaccia245.Visible = True
        ctl_Interfaccia246.Visible = True
        ' Every line in this run carries the same True, so hiding one element in the middle means
        ' changing only its own line. That adds one to the final hidden count and takes one from
        ' the shown count.
        ctl_Interfaccia247.Visible = True
        ctl_Interfaccia248.Visible = True
        ctl_Interfaccia249.Visible = True
        ctl_Interfaccia250.Visible = True
        ctl_Interfaccia251.Visible = True
        ctl_Interfaccia252.Visible = True
        ctl_Interfaccia253.Visible = True
        ctl_Interfaccia254.Visible = True
        ctl_Interfaccia255.Visible = True
        ctl_Interfaccia256.Visible = True
        ctl_Interfaccia257.Visible = True
        ctl_Interfaccia258.Visible = True
        ctl_Interfaccia259.Visible = True
        ctl_Interfaccia260.Visible = True
        ctl_Interfaccia261.Visible = True
        ctl_Interfaccia262.Visible = True
        ctl_Interfaccia263.Visible = True
        ctl_Interfaccia264.Visible = True
        ctl_Interfaccia265.Visible = True
        ctl_Interfaccia266.Visible = True
        ctl_Interfaccia267.Visible = True
        ctl_Interfaccia268.Visible = True
        ctl_Interfaccia269.Visible = True
        ctl_Interfaccia270.Visible = True
        ctl_Interfaccia271.Visible = True
        ctl_Interfaccia272.Visible = True
        ctl_Interfaccia273.Visible = True
        ctl_Interfaccia274.Visible = True
        ctl_Interfaccia275.Visible = True
        ctl_Interfaccia276.Visible = True
        ctl_Interfaccia277.Visible = True
        ctl_Interfaccia278.Visible = True
        ctl_Interfaccia279.Visible = True
        ctl_Interfaccia280.Visible = True
        ctl_Interfaccia281.Visible = True
        ctl_Interfaccia282.Visible = True
        ctl_Interfaccia283.Visible = True
        ctl_Interfaccia284.Visible = True
        ctl_Interfaccia285.Visible = True
        ctl_Interfaccia286.Visible = True
        ctl_Interfaccia287.Visible = True
        ctl_Interfaccia288.Visible = True
        ctl_Interfaccia289.Visible = True
        ctl_Interfaccia290.Visible = True
        ctl_Interfaccia291.Visible = True
        ctl_Interfaccia292.Visible = True
        ctl_Interfaccia293.Visible = True
        ctl_Interfaccia294.Visible = True
        ctl_Interfaccia295.Visible = True
        ctl_Interfaccia296.Visible = True
        ctl_Interfaccia297.Visible = True
        ctl_Interfaccia298.Visible = True
        ctl_Interfaccia299.Visible = True
        ctl_Interfaccia300.Visible = True
        ctl_Interfaccia301.Visible = True
        ctl_Interfaccia302.Visible = True
        ctl_Interfaccia303.Visible = True
        ctl_Interfaccia304.Visible = True
        ctl_Interfaccia305.Visible = True
        ctl_Interfaccia306.Visible = True
        ctl_Interfaccia307.Visible = True
        ctl_Interfaccia308.Visible = True
        ctl_Interfaccia309.Visible = True
        ctl_Interfaccia310.Visible = True
        ctl_Interfaccia311.Visible = True
        ctl_Interfaccia312.Visible = True
        ctl_Interfaccia313.Visible = True
        ctl_Interfaccia314.Visible = True
        ctl_Interfaccia315.Visible = True
        ctl_Interfaccia316.Visible = True
        ctl_Interfaccia317.Visible = True
        ctl_Interfaccia318.Visible = True
        ctl_Interfaccia319.Visible = True
        ctl_Interfaccia320.Visible = True
        ctl_Interfaccia321.Visible = True
        ctl_Interfaccia322.Visible = True
        ctl_Interfaccia323.Visible = True
        ctl_Interfaccia324.Visible = True
        ctl_Interfaccia325.Visible = True
        ctl_Interfaccia326.Visible = True
        ctl_Interfaccia327.Visible = True
        ctl_Interfaccia328.Visible = True
        ctl_Interfaccia329.Visible = True
        ctl_Interfaccia330.Visible = True
        ctl_Interfaccia331.Visible = True
        ctl_Interfaccia332.Visible = True
        ctl_Interfaccia333.Visible = True
        ctl_Interfaccia334.Visible = True
        ' At 335, 60 hidden and 275 shown have been set, 335 in all. That leaves 24 hidden and 106
        ' shown to come.
        ctl_Interfaccia335.Visible = True
        ' Elements 336 to 359 are all hidden, a block of 24 controls. It mirrors the block at 130
        ' to 153.
        ctl_Interfaccia336.Visible = False
        ' These 24 lines take the hidden tally from 60 to its final 84. No later line in the
        ' method sets Visible to False.
        ctl_Interfaccia337.Visible = False
        ctl_Interfaccia338.Visible = False
        ctl_Interfaccia339.Visible = False
        ctl_Interfaccia340.Visible = False
        ctl_Interfaccia341.Visible = False
        ctl_Interfaccia342.Visible = False
        ctl_Interfaccia343.Visible = False
        ctl_Interfaccia344.Visible = False
        ctl_Interfaccia345.Visible = False
        ctl_Interfaccia346.Visible = False
        ctl_Interfaccia347.Visible = False
        ctl_Interfaccia348.Visible = False
        ctl_Interfaccia349.Visible = False
        ctl_Interfaccia350.Visible = False
        ctl_Interfaccia351.Visible = False
        ctl_Interfaccia352.Visible = False
        ctl_Interfaccia353.Visible = False
        ctl_Interfaccia354.Visible = False
        ctl_Interfaccia355.Visible = False
        ctl_Interfaccia356.Visible = False
        ctl_Interfaccia357.Visible = False
        ctl_Interfaccia358.Visible = False
        ' After 359 every hidden element has been set, and each of the remaining 106 lines assigns
        ' True.
        ctl_Interfaccia359.Visible = False
        ' Elements 360 to 465 are all shown, 106 controls, through to the last element handled
        ' here.
        ctl_Interfaccia360.Visible = True
        ' Adding these 106 to the 275 gives the final 381 shown, and 84 + 381 = 465. That is one
        ' assignment for each element from 001 to 465, with none repeated or skipped.
        ctl_Interfaccia361.Visible = True
        ctl_Interfaccia362.Visible = True
        ctl_Interfaccia363.Visible = True
        ctl_Interfaccia364.Visible = True
        ctl_Interfaccia365.Visible = True
        ctl_Interfaccia366.Visible = True
        ctl_Interfaccia367.Visible = True
        ctl_Interfaccia368.Visible = True
        ctl_Interfaccia369.Visible = True
        ctl_Interfaccia370.Visible = True
        ctl_Interfaccia371.Visible = True
        ctl_Interfaccia372.Visible = True
        ctl_Interfaccia373.Visible = True
        ctl_Interfaccia374.Visible = True
        ctl_Interfaccia375.Visible = True
        ctl_Interfaccia376.Visible = True
        ctl_Interfaccia377.Visible = True
        ctl_Interfaccia378.Visible = True
        ctl_Interfaccia379.Visible = True
        ctl_Interfaccia380.Visible = True
        ctl_Interfaccia381.Visible = True
        ctl_Interfaccia382.Visible = True
        ctl_Interfaccia383.Visible = True
        ctl_Interfaccia384.Visible = True
        ctl_Interfaccia385.Visible = True
        ctl_Interfaccia386.Visible = True
        ctl_Interfaccia387.Visible = True
        ctl_Interfaccia388.Visible = True
        ctl_Interfaccia389.Visible = True
        ctl_Interfaccia390.Visible = True
        ctl_Interfaccia391.Visible = True
        ctl_Interfaccia392.Visible = True
        ctl_Interfaccia393.Visible = True
        ctl_Interfaccia394.Visible = True
        ctl_Interfaccia395.Visible = True
        ctl_Interfaccia396.Visible = True
        ctl_Interfaccia397.Visible = True
        ctl_Interfaccia398.Visible = True
        ctl_Interfaccia399.Visible = True
        ctl_Interfaccia400.Visible = True
        ctl_Interfaccia401.Visible = True
        ctl_Interfaccia402.Visible = True
        ctl_Interfaccia403.Visible = True
        ctl_Interfaccia404.Visible = True
        ctl_Interfaccia405.Visible = True
        ctl_Interfaccia406.Visible = True
        ctl_Interfaccia407.Visible = True
        ' 408 falls in the middle of the last run, so its state follows from the block rule alone:
        ' it lies between 360 and 465, so it is shown.
        ctl_Interfaccia408.Visible = True
        ctl_Interfaccia409.Visible = True
        ctl_Interfaccia410.Visible = True
        ctl_Interfaccia411.Visible = True
        ctl_Interfaccia412.Visible = True
        ctl_Interfaccia413.Visible = True
        ctl_Interfaccia414.Visible = True
        ctl_Interfaccia415.Visible = True
        ctl_Interfaccia416.Visible = True
        ctl_Interfaccia417.Visible = True
        ctl_Interfaccia418.Visible = True
        ctl_Interfaccia419.Visible = True
        ctl_Interfaccia420.Visible = True
        ctl_Interfaccia421.Visible = True
        ctl_Interfaccia422.Visible = True
        ctl_Interfaccia423.Visible = True
        ctl_Interfaccia424.Visible = True
        ctl_Interfaccia425.Visible = True
        ctl_Interfaccia426.Visible = True
        ctl_Interfaccia427.Visible = True
        ctl_Interfaccia428.Visible = True
        ctl_Interfaccia429.Visible = True
        ctl_Interfaccia430.Visible = True
        ctl_Interfaccia431.Visible = True
        ctl_Interfaccia432.Visible = True
        ctl_Interfaccia433.Visible = True
        ctl_Interfaccia434.Visible = True
        ctl_Interfaccia435.Visible = True
        ctl_Interfaccia436.Visible = True
        ctl_Interfaccia437.Visible = True
        ctl_Interfaccia438.Visible = True
        ctl_Interfaccia439.Visible = True
        ctl_Interfaccia440.Visible = True
        ctl_Interfaccia441.Visible = True
        ctl_Interfaccia442.Visible = True
        ctl_Interfaccia443.Visible = True
        ctl_Interfaccia444.Visible = True
        ctl_Interfaccia445.Visible = True
        ctl_Interfaccia446.Visible = True
        ctl_Interfaccia447.Visible = True
        ctl_Interfaccia448.Visible = True
        ctl_Interfaccia449.Visible = True
        ctl_Interfaccia450.Visible = True
        ctl_Interfaccia451.Visible = True
        ctl_Interfaccia452.Visible = True
        ctl_Interfaccia453.Visible = True
        ctl_Interfaccia454.Visible = True
        ctl_Interfaccia455.Visible = True
        ctl_Interfaccia456.Visible = True
        ctl_Interfaccia457.Visible = True
        ctl_Interfaccia458.Visible = True
        ctl_Interfaccia459.Visible = True
        ctl_Interfaccia460.Visible = True
        ctl_Interfaccia461.Visible = True
        ctl_Interfaccia462.Visible = True
        ctl_Interfaccia463.Visible = True
        ctl_Interfaccia464.Visible = True
        ' This is the last statement. On the instrument path the method returns here with no
        ' further calls, so the caller sees all four commands enabled and every element in the
        ' state set above.
        ctl_Interfaccia465.Visible = True

    End Sub

End Class
