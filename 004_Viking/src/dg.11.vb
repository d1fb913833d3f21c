' Sets the enabled and visible state of the main form's controls for one operating layout, chosen
' by the value of Programma.Opzioni.adu. When that value equals ci.cj.Demo, the work goes to
' PostDemoControls and nothing else here runs. Otherwise VoyagerGroup is called first, and then a
' fixed list of assignments follows: four groups are enabled, and named controls plus the numbered
' OperControl range 083 to 465 are shown or hidden. Every assignment writes a constant, so for the
' controls named here the result never depends on their prior state, and calling the method again
' gives the same layout. Controls not named here keep whatever state they already had.
Partial Public NotInheritable Class FinestraPrincipale
    Inherits Form

    ''' <summary>
    ''' Applies the layout through plain property writes in a fixed order and reads no control
    ''' values, so each named control ends with the last value written to it in this method.
    ''' </summary>
    Private Sub PostOperControls()
        ' The option is read once, at the moment of the call, and the layout stays as set until
        ' this method runs again. On a match, control goes to PostDemoControls, and the early
        ' Return skips every assignment below, so none of these values are laid on top of that
        ' layout.
        If Programma.Opzioni.adu = ci.cj.Demo Then
            PostDemoControls()
            Return
        End If

        ' VoyagerGroup runs before all the assignments that follow. For any control that both it
        ' and this method set, the value written here is the one that stays; moving this call to
        ' the end would let its values win instead.
        VoyagerGroup()

        ' In WinForms, a disabled container makes its children report Enabled as False whatever
        ' their own setting. Turning these four groups on is therefore what lets their child
        ' controls respond; this method does not touch the groups' Visible state.
        EquatorialGroup2.Enabled = True
        EquatorialGroup1.Enabled = True
        NudgeGroup.Enabled = True
        LocalGroup.Enabled = True

        ' From here on, each line assigns Visible directly. A control inside a hidden container
        ' stays off screen even when set to True, so what the user actually sees depends on both
        ' the control's own value and its parents' values.
        lm8_PrkSet.Visible = False
        lm8_PrkGoTo.Visible = False
        lm8_Barrel.Visible = False
        lm8_Fork.Visible = False
        lm8_EquatSystem.Visible = False
        lm8_EquatHours.Visible = False
        lm8_Efemeridi.Visible = False
        tbEquatCoordJ2000.Visible = False
        tbAzElDms.Visible = False
        ButtonMoveAxes.Visible = False
        ' Antab1 and Antab2 get opposite values, so only one of the pair is shown in this layout;
        ' swapping the two values flips which one appears.
        Antab1.Visible = False
        Antab2.Visible = True
        ' All three picture boxes are hidden together. Hiding a control does not clear any image
        ' already assigned to it, so that image is still there when another layout makes the
        ' control visible.
        pbFoto1.Visible = False
        pbFoto2.Visible = False
        pbFotoBinned.Visible = False
        DGGroup1.Visible = False
        DGGroup3.Visible = False
        ' Most named controls from here down are set to True. The False ones mixed among them,
        ' such as lm8_PrkSet through lm8_Efemeridi above and Btn_PicExdS and VikingMenu below, are
        ' the ones this layout withholds.
        sh2_CollimatePoti.Visible = True
        tpg_ShowSiteDialog.Visible = True
        ' If FocusGroup contains other controls, hiding it keeps all of them off screen, whatever
        ' their own Visible values are.
        FocusGroup.Visible = False
        tbAlarm.Visible = True
        sd_Btn.Visible = True
        An8_CatalogReload.Visible = False
        ' Two of the three radio options stay visible. Hiding rb_SpectraObs changes only whether
        ' it is shown, not any checked state it holds, so a selection made earlier is kept while
        ' it is out of sight.
        rb_Continuos.Visible = True
        rb_SingleShot.Visible = True
        rb_SpectraObs.Visible = False
        bz_Disconnected.Visible = True
        st_5repeat.Visible = True
        ' Among the image commands, an8_SaveImage and an8_SaveImageTime are hidden, while
        ' an8_OpenImage and an8_SaveImageMirror are shown. The user cannot click a hidden control,
        ' so its handler cannot be reached from the form in this layout.
        an8_SaveImage.Visible = False
        an8_OpenImage.Visible = True
        an8_SaveImageMirror.Visible = True
        Btn_PicExdS.Visible = False
        Btn_PicPlanetLovers.Visible = True
        Btn_Vaticano2.Visible = True
        Btn_StrasbourPic.Visible = False
        Btn_PicACogne.Visible = True
        Btn_DSS_Surveys.Visible = True
        VikingMenu.Visible = False
        btnBinDoc.Visible = True
        an8_MagnRef25.Visible = True
        an8_SaveImageTime.Visible = False
        sh7_PointingCam.Visible = True
        sh9_CenterCanvasAzEl.Visible = True
        re_BarrelSteps.Visible = True
        gb_EquatSystem.Visible = True
        st_EquatMounting.Visible = True
        ' The open and close dome controls are shown together, so both are offered at once;
        ' nothing in this method chooses between them based on current state.
        sh2_OpenDome.Visible = True
        sh2_CloseDome.Visible = True
        st5_DomeBottom.Visible = True
        lm8_Load3Points.Visible = True
        re_AlarmSet.Visible = True
        ' The home, park and zero controls (sh9_HomePark, SetHomeMount, sh8_parkset, sh8_PARKGo,
        ' ZeroMount) are all made visible in one stretch. Keeping them next to each other makes it
        ' easy to check that the whole set is shown.
        sh9_HomePark.Visible = True
        sh8_AFocus.Visible = True
        SetHomeMount.Visible = True
        sh8_parkset.Visible = True
        sh8_PARKGo.Visible = True
        ZeroMount.Visible = True
        sh2_PolarSet.Visible = True
        sh2_LabPoint.Visible = True
        sh2_CelestePoint.Visible = True
        sh2_BinPoint.Visible = True
        sh2_CanvasPlusMinus1.Visible = True
        sh2_CanvasPlusMinus2.Visible = True
        lm8_CenterScreen.Visible = True
        sh9_EraseCanvas.Visible = True

        ' This block turns off a set of named controls. To bring one of them back in this layout,
        ' change its value here, because no later line in the method writes it again.
        sh7_OpenCanvas.Visible = False
        tpg_CustomSettings.Visible = False
        re_AlarmAxerror.Visible = False
        CommonObjectCode.Visible = False
        Commonc1.Visible = False
        Commonc2.Visible = False
        Commonc3.Visible = False
        Commonc4.Visible = False
        Commonc5.Visible = False
        V50APerd.Visible = False
        V12Amsd.Visible = False
        V50N50E.Visible = False
        PlatoMiroMonoPunctiformeObjective_50T.Visible = False
        ShamisenNewtoComaDistortionCorrector_10T.Visible = False
        ShamisenNewtoTheA4APSCredux.Visible = False
        ShamisenNewtoTheA4FullFormatFlattener.Visible = False
        LisaS.Visible = False
        ' The numbered controls are set in unbroken runs, and each control appears exactly once,
        ' so changing one line affects only that control. OperControl083 to OperControl105, 23
        ' controls, are hidden.
        OperControl083.Visible = False
        OperControl084.Visible = False
        OperControl085.Visible = False
        OperControl086.Visible = False
        OperControl087.Visible = False
        OperControl088.Visible = False
        OperControl089.Visible = False
        OperControl090.Visible = False
        OperControl091.Visible = False
        OperControl092.Visible = False
        OperControl093.Visible = False
        OperControl094.Visible = False
        OperControl095.Visible = False
        OperControl096.Visible = False
        OperControl097.Visible = False
        OperControl098.Visible = False
        OperControl099.Visible = False
        OperControl100.Visible = False
        OperControl101.Visible = False
        OperControl102.Visible = False
        OperControl103.Visible = False
        OperControl104.Visible = False
        OperControl105.Visible = False

        ' OperControl106 to OperControl121, 16 controls, are shown. The grouping into runs carries
        ' no meaning for the code, which treats each assignment on its own; moving a control into
        ' a hidden run only needs its value changed.
        OperControl106.Visible = True
        OperControl107.Visible = True
        OperControl108.Visible = True
        OperControl109.Visible = True
        OperControl110.Visible = True
        OperControl111.Visible = True
        OperControl112.Visible = True
        OperControl113.Visible = True
        OperControl114.Visible = True
        OperControl115.Visible = True
        OperControl116.Visible = True
        OperControl117.Visible = True
        OperControl118.Visible = True
        OperControl119.Visible = True
        OperControl120.Visible = True
        OperControl121.Visible = True

        ' OperControl122 to OperControl193, 72 controls, are hidden.
        OperControl122.Visible = False
        OperControl123.Visible = False
        OperControl124.Visible = False
        OperControl125.Visible = False
        OperControl126.Visible = False
        OperControl127.Visible = False
        OperControl128.Visible = False
        OperControl129.Visible = False
        OperControl130.Visible = False
        OperControl131.Visible = False
        OperControl132.Visible = False
        OperControl133.Visible = False
        OperControl134.Visible = False
        OperControl135.Visible = False
        OperControl136.Visible = False
        OperControl137.Visible = False
        OperControl138.Visible = False
        OperControl139.Visible = False
        OperControl140.Visible = False
        OperControl141.Visible = False
        OperControl142.Visible = False
        OperControl143.Visible = False
        OperControl144.Visible = False
        OperControl145.Visible = False
        OperControl146.Visible = False
        OperControl147.Visible = False
        OperControl148.Visible = False
        OperControl149.Visible = False
        OperControl150.Visible = False
        OperControl151.Visible = False
        OperControl152.Visible = False
        OperControl153.Visible = False
        OperControl154.Visible = False
        OperControl155.Visible = False
        OperControl156.Visible = False
        OperControl157.Visible = False
        OperControl158.Visible = False
        OperControl159.Visible = False
        OperControl160.Visible = False
        OperControl161.Visible = False
        OperControl162.Visible = False
        OperControl163.Visible = False
        OperControl164.Visible = False
        OperControl165.Visible = False
        OperControl166.Visible = False
        OperControl167.Visible = False
        OperControl168.Visible = False
        OperControl169.Visible = False
        OperControl170.Visible = False
        OperControl171.Visible = False
        OperControl172.Visible = False
        OperControl173.Visible = False
        OperControl174.Visible = False
        OperControl175.Visible = False
        OperControl176.Visible = False
        OperControl177.Visible = False
        OperControl178.Visible = False
        OperControl179.Visible = False
        OperControl180.Visible = False
        OperControl181.Visible = False
        OperControl182.Visible = False
        OperControl183.Visible = False
        OperControl184.Visible = False
        OperControl185.Visible = False
        OperControl186.Visible = False
        OperControl187.Visible = False
        OperControl188.Visible = False
        OperControl189.Visible = False
        OperControl190.Visible = False
        OperControl191.Visible = False
        OperControl192.Visible = False
        OperControl193.Visible = False

        ' OperControl194 to OperControl276, 83 controls, are shown; this is the largest visible
        ' run in the method.
        OperControl194.Visible = True
        OperControl195.Visible = True
        OperControl196.Visible = True
        OperControl197.Visible = True
        OperControl198.Visible = True
        OperControl199.Visible = True
        OperControl200.Visible = True
        OperControl201.Visible = True
        OperControl202.Visible = True
        OperControl203.Visible = True
        OperControl204.Visible = True
        OperControl205.Visible = True
        OperControl206.Visible = True
        OperControl207.Visible = True
        OperControl208.Visible = True
        OperControl209.Visible = True
        OperControl210.Visible = True
        OperControl211.Visible = True
        OperControl212.Visible = True
        OperControl213.Visible = True
        OperControl214.Visible = True
        OperControl215.Visible = True
        OperControl216.Visible = True
        OperControl217.Visible = True
        OperControl218.Visible = True
        OperControl219.Visible = True
        OperControl220.Visible = True
        OperControl221.Visible = True
        OperControl222.Visible = True
        OperControl223.Visible = True
        OperControl224.Visible = True
        OperControl225.Visible = True
        OperControl226.Visible = True
        OperControl227.Visible = True
        OperControl228.Visible = True
        OperControl229.Visible = True
        OperControl230.Visible = True
        OperControl231.Visible = True
        OperControl232.Visible = True
        OperControl233.Visible = True
        OperControl234.Visible = True
        OperControl235.Visible = True
        OperControl236.Visible = True
        OperControl237.Visible = True
        OperControl238.Visible = True
        OperControl239.Visible = True
        OperControl240.Visible = True
        OperControl241.Visible = True
        OperControl242.Visible = True
        OperControl243.Visible = True
        OperControl244.Visible = True
        OperControl245.Visible = True
        OperControl246.Visible = True
        OperControl247.Visible = True
        OperControl248.Visible = True
        OperControl249.Visible = True
        OperControl250.Visible = True
        OperControl251.Visible = True
        OperControl252.Visible = True
        OperControl253.Visible = True
        OperControl254.Visible = True
        OperControl255.Visible = True
        OperControl256.Visible = True
        OperControl257.Visible = True
        OperControl258.Visible = True
        OperControl259.Visible = True
        OperControl260.Visible = True
        OperControl261.Visible = True
        OperControl262.Visible = True
        OperControl263.Visible = True
        OperControl264.Visible = True
        OperControl265.Visible = True
        OperControl266.Visible = True
        OperControl267.Visible = True
        OperControl268.Visible = True
        OperControl269.Visible = True
        OperControl270.Visible = True
        OperControl271.Visible = True
        OperControl272.Visible = True
        OperControl273.Visible = True
        OperControl274.Visible = True
        OperControl275.Visible = True
        OperControl276.Visible = True

        ' OperControl277 to OperControl310, 34 controls, are hidden.
        OperControl277.Visible = False
        OperControl278.Visible = False
        OperControl279.Visible = False
        OperControl280.Visible = False
        OperControl281.Visible = False
        OperControl282.Visible = False
        OperControl283.Visible = False
        OperControl284.Visible = False
        OperControl285.Visible = False
        OperControl286.Visible = False
        OperControl287.Visible = False
        OperControl288.Visible = False
        OperControl289.Visible = False
        OperControl290.Visible = False
        OperControl291.Visible = False
        OperControl292.Visible = False
        OperControl293.Visible = False
        OperControl294.Visible = False
        OperControl295.Visible = False
        OperControl296.Visible = False
        OperControl297.Visible = False
        OperControl298.Visible = False
        OperControl299.Visible = False
        OperControl300.Visible = False
        OperControl301.Visible = False
        OperControl302.Visible = False
        OperControl303.Visible = False
        OperControl304.Visible = False
        OperControl305.Visible = False
        OperControl306.Visible = False
        OperControl307.Visible = False
        OperControl308.Visible = False
        OperControl309.Visible = False
        OperControl310.Visible = False

        ' OperControl311 to OperControl327, 17 controls, are shown. In total, the 383 numbered
        ' controls from 083 to 465 split into 116 shown (16 + 83 + 17) and 267 hidden (23 + 72 +
        ' 34 + 138).
        OperControl311.Visible = True
        OperControl312.Visible = True
        OperControl313.Visible = True
        OperControl314.Visible = True
        OperControl315.Visible = True
        OperControl316.Visible = True
        OperControl317.Visible = True
        OperControl318.Visible = True
        OperControl319.Visible = True
        OperControl320.Visible = True
        OperControl321.Visible = True
        OperControl322.Visible = True
        OperControl323.Visible = True
        OperControl324.Visible = True
        OperControl325.Visible = True
        OperControl326.Visible = True
        OperControl327.Visible = True

        ' OperControl328 to OperControl465, 138 controls, are hidden. A numbered control beyond
        ' OperControl465 would keep whatever visibility it already has unless a line for it is
        ' added here.
        OperControl328.Visible = False
        OperControl329.Visible = False
        OperControl330.Visible = False
        OperControl331.Visible = False
        OperControl332.Visible = False
        OperControl333.Visible = False
        OperControl334.Visible = False
        OperControl335.Visible = False
        OperControl336.Visible = False
        OperControl337.Visible = False
        OperControl338.Visible = False
        OperControl339.Visible = False
        OperControl340.Visible = False
        OperControl341.Visible = False
        OperControl342.Visible = False
        OperControl343.Visible = False
        OperControl344.Visible = False
        OperControl345.Visible = False
        OperControl346.Visible = False
        OperControl347.Visible = False
        OperControl348.Visible = False
        OperControl349.Visible = False
        OperControl350.Visible = False
        OperControl351.Visible = False
        OperControl352.Visible = False
        OperControl353.Visible = False
        OperControl354.Visible = False
        OperControl355.Visible = False
        OperControl356.Visible = False
        OperControl357.Visible = False
        OperControl358.Visible = False
        OperControl359.Visible = False
        OperControl360.Visible = False
        OperControl361.Visible = False
        OperControl362.Visible = False
        OperControl363.Visible = False
        OperControl364.Visible = False
        OperControl365.Visible = False
        OperControl366.Visible = False
        OperControl367.Visible = False
        OperControl368.Visible = False
        OperControl369.Visible = False
        OperControl370.Visible = False
        OperControl371.Visible = False
        OperControl372.Visible = False
        OperControl373.Visible = False
        OperControl374.Visible = False
        OperControl375.Visible = False
        OperControl376.Visible = False
        OperControl377.Visible = False
        OperControl378.Visible = False
        OperControl379.Visible = False
        OperControl380.Visible = False
        OperControl381.Visible = False
        OperControl382.Visible = False
        OperControl383.Visible = False
        OperControl384.Visible = False
        OperControl385.Visible = False
        OperControl386.Visible = False
        OperControl387.Visible = False
        OperControl388.Visible = False
        OperControl389.Visible = False
        OperControl390.Visible = False
        OperControl391.Visible = False
        OperControl392.Visible = False
        OperControl393.Visible = False
        OperControl394.Visible = False
        OperControl395.Visible = False
        OperControl396.Visible = False
        OperControl397.Visible = False
        OperControl398.Visible = False
        OperControl399.Visible = False
        OperControl400.Visible = False
        OperControl401.Visible = False
        OperControl402.Visible = False
        OperControl403.Visible = False
        OperControl404.Visible = False
        OperControl405.Visible = False
        OperControl406.Visible = False
        OperControl407.Visible = False
        OperControl408.Visible = False
        OperControl409.Visible = False
        OperControl410.Visible = False
        OperControl411.Visible = False
        OperControl412.Visible = False
        OperControl413.Visible = False
        OperControl414.Visible = False
        OperControl415.Visible = False
        OperControl416.Visible = False
        OperControl417.Visible = False
        OperControl418.Visible = False
        OperControl419.Visible = False
        OperControl420.Visible = False
        OperControl421.Visible = False
        OperControl422.Visible = False
        OperControl423.Visible = False
        OperControl424.Visible = False
        OperControl425.Visible = False
        OperControl426.Visible = False
        OperControl427.Visible = False
        OperControl428.Visible = False
        OperControl429.Visible = False
        OperControl430.Visible = False
        OperControl431.Visible = False
        OperControl432.Visible = False
        OperControl433.Visible = False
        OperControl434.Visible = False
        OperControl435.Visible = False
        OperControl436.Visible = False
        OperControl437.Visible = False
        OperControl438.Visible = False
        OperControl439.Visible = False
        OperControl440.Visible = False
        OperControl441.Visible = False
        OperControl442.Visible = False
        OperControl443.Visible = False
        OperControl444.Visible = False
        OperControl445.Visible = False
        OperControl446.Visible = False
        OperControl447.Visible = False
        OperControl448.Visible = False
        OperControl449.Visible = False
        OperControl450.Visible = False
        OperControl451.Visible = False
        OperControl452.Visible = False
        OperControl453.Visible = False
        OperControl454.Visible = False
        OperControl455.Visible = False
        OperControl456.Visible = False
        OperControl457.Visible = False
        OperControl458.Visible = False
        OperControl459.Visible = False
        OperControl460.Visible = False
        OperControl461.Visible = False
        OperControl462.Visible = False
        OperControl463.Visible = False
        OperControl464.Visible = False
        ' This is the last assignment. The method returns after it with every numbered control
        ' above OperControl327 hidden.
        OperControl465.Visible = False
    End Sub

End Class
