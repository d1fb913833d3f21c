' Switches the main form to one fixed screen layout. bkp first calls bil. It then enables four
' btnBkp buttons and assigns Visible on a long run of named controls, hiding most of them and
' showing a few scattered groups. Nothing branches, so the result depends only on what bil leaves
' behind and on these constant assignments. Because the assignments come after bil returns, they
' win over anything bil sets on the same controls, while controls not named here keep their
' current state.
Partial Public Class FinestraPrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. It reads no form state of its own, so every call
    ''' produces the same Enabled and Visible values for the controls it names, apart from whatever
    ''' bil does first. If any referenced control field is Nothing, the NullReferenceException stops
    ''' the method on that line: earlier assignments stay applied and later ones never run.
    ''' </summary>
    Private Sub bkp()
        ' bil runs before every assignment below. If it sets Enabled or Visible on a control named
        ' in this method, that value is overwritten here. Moving this call to the end would
        ' reverse which of the two writers decides the final state.
        bil()

        ' Only Enabled is set on these four buttons, never Visible. Whether they can actually be
        ' clicked therefore still depends on their own Visible value and on their parent
        ' containers, which are set elsewhere. A disabled control would ignore input even when
        ' shown.
        Me.btnBkpAggiorna.Enabled = True
        Me.btnBkpSegnalibro.Enabled = True
        Me.btnBkpVisualizza.Enabled = True
        Me.btnBkpDatiBase.Enabled = True

        ' Each line from here on sets Visible directly. Hiding a container also hides all of its
        ' child controls, so a child set to True further down stays off screen while its parent is
        ' False.
        Me.lblAutofocus.Visible = False
        Me.btnAddAgg.Visible = False
        Me.LabAggInCorso.Visible = False
        Me.btnAggGatewayList.Visible = False
        Me.btnavvio.Visible = False
        Me.btnAggiornamento.Visible = False
        Me.imgicon2.Visible = False

        ' bagg is the only control in this opening stretch that is switched on; everything around
        ' it is hidden. Moving its line into a neighbouring run with the value changed to False
        ' would drop it from this layout.
        Me.bagg.Visible = True

        ' Visible = False only removes a control from display and input. It does not dispose the
        ' control or clear its text or value, so a later layout that shows it again finds its
        ' previous contents.
        Me.btnmodelli.Visible = False
        Me.btnscegliskin.Visible = False
        Me.btnUrbi.Visible = False
        Me.btncolore.Visible = False
        Me.btnColoreScTemp.Visible = False
        Me.ctlBkp014.Visible = False
        Me.ctlBkp015.Visible = False
        Me.ctlBkp016.Visible = False
        Me.ctlBkp017.Visible = False

        ' btnseguistop and ctlBkp019 are shown, while btnseguiFinestra and lblseguiFinestra just
        ' below are hidden. Of the controls whose names start with btnsegui, only btnseguistop is
        ' visible in this layout.
        Me.btnseguistop.Visible = True
        Me.ctlBkp019.Visible = True

        Me.btnseguiFinestra.Visible = False

        ' ctlBkp021 and ctlBkp022 are shown. For a control assigned only once in this method,
        ' moving its line elsewhere does not change the final state; only its position after the
        ' bil call matters.
        Me.ctlBkp021.Visible = True
        Me.ctlBkp022.Visible = True

        ' Each Cap-prefixed label in this run is hidden together with the same-named input next to
        ' it. Examples are lblCaptureSe with txtCaptureSe and lblCapSeAutorun with CapSeAutorun.
        ' No caption is left on screen beside a hidden field.
        Me.lblseguiFinestra.Visible = False
        Me.txtComp.Visible = False
        Me.imgConsole.Visible = False
        Me.lblConsole.Visible = False
        Me.Size_img.Visible = False
        Me.lblSizeImg.Visible = False
        Me.btnCaptureSeLoop.Visible = False
        Me.btnCaptureSeStart.Visible = False
        Me.lblCaptureSe.Visible = False
        Me.txtCaptureSe.Visible = False
        Me.lblCaptureSeChiudi.Visible = False
        Me.btnCaptureSeChiudi.Visible = False
        Me.lblCapSeSpegnitelescopio.Visible = False
        Me.CapSeSpegnitelescopio.Visible = False
        Me.lblCapSeChiudivbox.Visible = False
        Me.CapSeChiudivbox.Visible = False
        Me.lblCapSeResetPosT.Visible = False
        Me.CapSeResetPosT.Visible = False
        Me.lblCapSeAutorun.Visible = False
        Me.CapSeAutorun.Visible = False
        Me.lblPromo.Visible = False
        ' The numbered run ctlBkp044 through ctlBkp065 is hidden. Visibility here is not derived
        ' from a list or a loop. A control added to this layout needs its own explicit line with
        ' the wanted value, or it keeps whatever state it had.
        Me.ctlBkp044.Visible = False
        Me.ctlBkp045.Visible = False
        Me.ctlBkp046.Visible = False
        Me.ctlBkp047.Visible = False
        Me.ctlBkp048.Visible = False
        Me.ctlBkp049.Visible = False
        Me.ctlBkp050.Visible = False
        Me.ctlBkp051.Visible = False
        Me.ctlBkp052.Visible = False
        Me.ctlBkp053.Visible = False
        Me.ctlBkp054.Visible = False
        Me.ctlBkp055.Visible = False
        Me.ctlBkp056.Visible = False
        Me.ctlBkp057.Visible = False
        Me.ctlBkp058.Visible = False
        Me.ctlBkp059.Visible = False
        Me.ctlBkp060.Visible = False
        Me.ctlBkp061.Visible = False
        Me.ctlBkp062.Visible = False
        Me.ctlBkp063.Visible = False
        Me.ctlBkp064.Visible = False
        Me.ctlBkp065.Visible = False

        ' lbl_P1Foc1Barr and lbl_P2Stell are shown. The related LblP_Stellare_1Foc,
        ' LblP_Foc1_Barr_2foc, LblP_Stellare_2 and LblP_Barr_2 further down are hidden, so only
        ' these two of that family appear.
        Me.lbl_P1Foc1Barr.Visible = True
        Me.lbl_P2Stell.Visible = True

        ' lblTypeTrackStart is hidden here, and lblTypeTrackEnd and lblTypeTrackDeg are hidden
        ' just after the visible pair below. All three TypeTrack labels are therefore off in this
        ' layout.
        Me.lblTypeTrackStart.Visible = False

        ' ctlBkp069 and ctlBkp070 are switched on in the middle of the TypeTrack labels. They are
        ' the only visible controls between lbl_P2Stell and btnStellePuntate.
        Me.ctlBkp069.Visible = True
        Me.ctlBkp070.Visible = True

        Me.lblTypeTrackEnd.Visible = False
        Me.lblTypeTrackDeg.Visible = False
        Me.lblOffsetJogMonte.Visible = False
        Me.lblOffsetJogVel.Visible = False
        Me.lblServo2Alt.Visible = False
        Me.lblServo2Az.Visible = False
        Me.lblServo2Delay.Visible = False
        Me.lblServo2Pulse.Visible = False
        Me.lblMinVRead.Visible = False
        Me.lblInAlt.Visible = False
        Me.lblInAz.Visible = False
        Me.lblMinVWrite.Visible = False
        Me.lblOutAz.Visible = False
        Me.lblOutAlt.Visible = False
        Me.lblCapSeSerialNumber.Visible = False
        Me.CapSeSerialNumber.Visible = False
        Me.lblCapSeBlinkSerial.Visible = False
        Me.CapSeBlinkSerial.Visible = False
        ' The buttons from btnGoTo through btnLimitino are hidden. A hidden WinForms control
        ' cannot take keyboard focus or mouse clicks, so their Click handlers cannot be reached
        ' from the UI while this layout holds.
        Me.btnGoTo.Visible = False
        Me.btnFuoco.Visible = False
        Me.btnOptimize.Visible = False
        Me.lblStelle_Imp.Visible = False
        Me.btnZoomPiu.Visible = False
        Me.btnZoomMeno.Visible = False
        Me.btnFullScreen.Visible = False
        Me.btnUndoZoom.Visible = False
        Me.btnDataPicker.Visible = False
        Me.btnLimitino.Visible = False
        ' The numbered run ctlBkp099 through ctlBkp153 is hidden in one block.
        Me.ctlBkp099.Visible = False
        Me.ctlBkp100.Visible = False
        Me.ctlBkp101.Visible = False
        Me.ctlBkp102.Visible = False
        Me.ctlBkp103.Visible = False
        Me.ctlBkp104.Visible = False
        Me.ctlBkp105.Visible = False
        Me.ctlBkp106.Visible = False
        Me.ctlBkp107.Visible = False
        Me.ctlBkp108.Visible = False
        Me.ctlBkp109.Visible = False
        Me.ctlBkp110.Visible = False
        Me.ctlBkp111.Visible = False
        Me.ctlBkp112.Visible = False
        Me.ctlBkp113.Visible = False
        Me.ctlBkp114.Visible = False
        Me.ctlBkp115.Visible = False
        Me.ctlBkp116.Visible = False
        Me.ctlBkp117.Visible = False
        Me.ctlBkp118.Visible = False
        Me.ctlBkp119.Visible = False
        Me.ctlBkp120.Visible = False
        Me.ctlBkp121.Visible = False
        Me.ctlBkp122.Visible = False
        Me.ctlBkp123.Visible = False
        Me.ctlBkp124.Visible = False
        Me.ctlBkp125.Visible = False
        Me.ctlBkp126.Visible = False
        Me.ctlBkp127.Visible = False
        Me.ctlBkp128.Visible = False
        Me.ctlBkp129.Visible = False
        Me.ctlBkp130.Visible = False
        Me.ctlBkp131.Visible = False
        Me.ctlBkp132.Visible = False
        Me.ctlBkp133.Visible = False
        Me.ctlBkp134.Visible = False
        Me.ctlBkp135.Visible = False
        Me.ctlBkp136.Visible = False
        Me.ctlBkp137.Visible = False
        Me.ctlBkp138.Visible = False
        Me.ctlBkp139.Visible = False
        Me.ctlBkp140.Visible = False
        Me.ctlBkp141.Visible = False
        Me.ctlBkp142.Visible = False
        Me.ctlBkp143.Visible = False
        Me.ctlBkp144.Visible = False
        Me.ctlBkp145.Visible = False
        Me.ctlBkp146.Visible = False
        Me.ctlBkp147.Visible = False
        Me.ctlBkp148.Visible = False
        Me.ctlBkp149.Visible = False
        Me.ctlBkp150.Visible = False
        Me.ctlBkp151.Visible = False
        Me.ctlBkp152.Visible = False
        Me.ctlBkp153.Visible = False

        ' Four buttons are switched on between two hidden runs. Their parent containers are not
        ' set in this method, so they only appear on screen if those containers are already
        ' visible.
        Me.btnStellePuntate.Visible = True
        Me.BtnLastListLoad.Visible = True
        Me.btnHomeST.Visible = True
        Me.btnSkyCentre.Visible = True

        ' This run of labels, from lblImpostaAltMax to lb_snapshot, is hidden. Their Text values
        ' are left untouched, so code that updates them keeps working while they are off screen.
        Me.lblImpostaAltMax.Visible = False
        Me.LblGioco.Visible = False
        Me.LblALT_TRACK_TYPE.Visible = False
        Me.LblSubModePosizionamento.Visible = False
        Me.LblPCortaStepsMount.Visible = False
        Me.LblTracking.Visible = False
        Me.LblALBACO.Visible = False
        Me.LblTrackSatSun.Visible = False
        Me.LblDES_LIMITINO.Visible = False
        Me.LblSettleTime.Visible = False
        Me.lblMaxTVel48h.Visible = False
        Me.lblPointCiclici.Visible = False
        Me.lblprofondita.Visible = False
        Me.lblMinV.Visible = False
        Me.lblMinVRicerca.Visible = False
        Me.lblMinVRun.Visible = False
        Me.lblTPreDitro.Visible = False
        Me.lblLastObjAdd.Visible = False
        Me.lblR_Axis.Visible = False
        Me.lb_snapshot.Visible = False
        ' btnFoc1Si/btnFoc1No and btnFoc2Si/btnFoc2No are hidden as two complete pairs, so neither
        ' choice in either pair is offered in this layout.
        Me.btnFoc1Si.Visible = False
        Me.btnFoc1No.Visible = False
        Me.btnFoc2Si.Visible = False
        Me.btnFoc2No.Visible = False
        ' The four btnBlind buttons are hidden here, while their four Cover counterparts a few
        ' lines down are shown. Each DxLarge, DxSmall, SxLarge and SxSmall position is reachable
        ' only through its Cover button in this layout.
        Me.btnBlindDxLarge.Visible = False
        Me.btnBlindDxSmall.Visible = False
        Me.btnBlindSxLarge.Visible = False
        Me.btnBlindSxSmall.Visible = False
        ' The numbered run ctlBkp186 through ctlBkp193 is hidden, sitting between the hidden
        ' btnBlind buttons and the visible Cover buttons.
        Me.ctlBkp186.Visible = False
        Me.ctlBkp187.Visible = False
        Me.ctlBkp188.Visible = False
        Me.ctlBkp189.Visible = False
        Me.ctlBkp190.Visible = False
        Me.ctlBkp191.Visible = False
        Me.ctlBkp192.Visible = False
        Me.ctlBkp193.Visible = False

        ' These Cover buttons are the visible half of the btnBlind pairs hidden above. If both
        ' lines of a pair were set True, both buttons would be shown at once.
        Me.btnBlindDxLargeCover.Visible = True
        Me.btnBlindDxSmallCover.Visible = True
        Me.btnBlindSxLargeCover.Visible = True
        Me.btnBlindSxSmallCover.Visible = True
        ' ctlBkp198 through ctlBkp204 are shown with the Cover buttons, forming one visible block.
        Me.ctlBkp198.Visible = True
        Me.ctlBkp199.Visible = True
        Me.ctlBkp200.Visible = True
        Me.ctlBkp201.Visible = True
        Me.ctlBkp202.Visible = True
        Me.ctlBkp203.Visible = True
        Me.ctlBkp204.Visible = True

        ' This run hides log, star-name, object-search and matrix-type controls, including
        ' btnObjGoTo and Btn_imp_FOC1FOC2.
        Me.Lab_log_nlg.Visible = False
        Me.LblP_Stellare_1Foc.Visible = False
        Me.LblP_Foc1_Barr_2foc.Visible = False
        Me.CAPcbcamtype.Visible = False
        Me.lblmatrixtype.Visible = False
        Me.btnCaptureSichrono.Visible = False
        Me.LblB_n.Visible = False
        Me.LblNomeStella.Visible = False
        Me.LblAltreStelle.Visible = False
        Me.lblObjSearch.Visible = False
        Me.btnObjGoTo.Visible = False
        Me.LblP_Stellare_2.Visible = False
        Me.LblP_Barr_2.Visible = False
        Me.Btn_imp_FOC1FOC2.Visible = False
        Me.lblMeteoConcenProt.Visible = False
        ' The numbered run ctlBkp220 through ctlBkp276 is hidden.
        Me.ctlBkp220.Visible = False
        Me.ctlBkp221.Visible = False
        Me.ctlBkp222.Visible = False
        Me.ctlBkp223.Visible = False
        Me.ctlBkp224.Visible = False
        Me.ctlBkp225.Visible = False
        Me.ctlBkp226.Visible = False
        Me.ctlBkp227.Visible = False
        Me.ctlBkp228.Visible = False
        Me.ctlBkp229.Visible = False
        Me.ctlBkp230.Visible = False
        Me.ctlBkp231.Visible = False
        Me.ctlBkp232.Visible = False
        Me.ctlBkp233.Visible = False
        Me.ctlBkp234.Visible = False
        Me.ctlBkp235.Visible = False
        Me.ctlBkp236.Visible = False
        Me.ctlBkp237.Visible = False
        Me.ctlBkp238.Visible = False
        Me.ctlBkp239.Visible = False
        Me.ctlBkp240.Visible = False
        Me.ctlBkp241.Visible = False
        Me.ctlBkp242.Visible = False
        Me.ctlBkp243.Visible = False
        Me.ctlBkp244.Visible = False
        Me.ctlBkp245.Visible = False
        Me.ctlBkp246.Visible = False
        Me.ctlBkp247.Visible = False
        Me.ctlBkp248.Visible = False
        Me.ctlBkp249.Visible = False
        Me.ctlBkp250.Visible = False
        Me.ctlBkp251.Visible = False
        Me.ctlBkp252.Visible = False
        Me.ctlBkp253.Visible = False
        Me.ctlBkp254.Visible = False
        Me.ctlBkp255.Visible = False
        Me.ctlBkp256.Visible = False
        Me.ctlBkp257.Visible = False
        Me.ctlBkp258.Visible = False
        Me.ctlBkp259.Visible = False
        Me.ctlBkp260.Visible = False
        Me.ctlBkp261.Visible = False
        Me.ctlBkp262.Visible = False
        Me.ctlBkp263.Visible = False
        Me.ctlBkp264.Visible = False
        Me.ctlBkp265.Visible = False
        Me.ctlBkp266.Visible = False
        Me.ctlBkp267.Visible = False
        Me.ctlBkp268.Visible = False
        Me.ctlBkp269.Visible = False
        Me.ctlBkp270.Visible = False
        Me.ctlBkp271.Visible = False
        Me.ctlBkp272.Visible = False
        Me.ctlBkp273.Visible = False
        Me.ctlBkp274.Visible = False
        Me.ctlBkp275.Visible = False
        Me.ctlBkp276.Visible = False

        ' btncoverSx, btncoverDx, the two btncovercurtain buttons, btnP_Foc2_Barr and ctlBkp282
        ' are shown. btnP_Foc2_Barr is visible, while btnP_Stellare_2 a few lines below is hidden.
        Me.btncoverSx.Visible = True
        Me.btncoverDx.Visible = True
        Me.btncovercurtainSx.Visible = True
        Me.btncovercurtainDx.Visible = True
        Me.btnP_Foc2_Barr.Visible = True
        Me.ctlBkp282.Visible = True

        ' Tracking, temperature, PWM and meteo labels in this run are hidden, along with
        ' btnMeteoStationON and btnCercaCre_2. Their values may still be written by other code
        ' while hidden.
        Me.lblAlt_Track.Visible = False
        Me.lblAltDisableTr.Visible = False
        Me.btnP_Stellare_2.Visible = False
        Me.lblContrTemp.Visible = False
        Me.LblTempEst1.Visible = False
        Me.LblTempEst2.Visible = False
        Me.lblnumdosaggio.Visible = False
        Me.lblPwm1.Visible = False
        Me.lblPwm2.Visible = False
        Me.lblTempEst.Visible = False
        Me.lblusato.Visible = False
        Me.lblTempEstStima.Visible = False
        Me.lblMinuteiStima.Visible = False
        Me.lblPresenzaSecondari.Visible = False
        Me.lbl_poss_sostit_primario.Visible = False
        Me.btnMeteoStationON.Visible = False
        Me.btnCercaCre_2.Visible = False
        Me.lblRicSysList.Visible = False
        Me.LblMeteoFineStimaRain.Visible = False
        Me.LblMeteoConcenProtO.Visible = False
        Me.LblMeteoRele2.Visible = False
        Me.lblconteggioRain.Visible = False
        Me.LblConcMeteoProtPerc.Visible = False
        Me.LblMeteoSensPerc.Visible = False
        Me.LblMeteoRainPerc.Visible = False
        ' The numbered run ctlBkp308 through ctlBkp359 is hidden.
        Me.ctlBkp308.Visible = False
        Me.ctlBkp309.Visible = False
        Me.ctlBkp310.Visible = False
        Me.ctlBkp311.Visible = False
        Me.ctlBkp312.Visible = False
        Me.ctlBkp313.Visible = False
        Me.ctlBkp314.Visible = False
        Me.ctlBkp315.Visible = False
        Me.ctlBkp316.Visible = False
        Me.ctlBkp317.Visible = False
        Me.ctlBkp318.Visible = False
        Me.ctlBkp319.Visible = False
        Me.ctlBkp320.Visible = False
        Me.ctlBkp321.Visible = False
        Me.ctlBkp322.Visible = False
        Me.ctlBkp323.Visible = False
        Me.ctlBkp324.Visible = False
        Me.ctlBkp325.Visible = False
        Me.ctlBkp326.Visible = False
        Me.ctlBkp327.Visible = False
        Me.ctlBkp328.Visible = False
        Me.ctlBkp329.Visible = False
        Me.ctlBkp330.Visible = False
        Me.ctlBkp331.Visible = False
        Me.ctlBkp332.Visible = False
        Me.ctlBkp333.Visible = False
        Me.ctlBkp334.Visible = False
        Me.ctlBkp335.Visible = False
        Me.ctlBkp336.Visible = False
        Me.ctlBkp337.Visible = False
        Me.ctlBkp338.Visible = False
        Me.ctlBkp339.Visible = False
        Me.ctlBkp340.Visible = False
        Me.ctlBkp341.Visible = False
        Me.ctlBkp342.Visible = False
        Me.ctlBkp343.Visible = False
        Me.ctlBkp344.Visible = False
        Me.ctlBkp345.Visible = False
        Me.ctlBkp346.Visible = False
        Me.ctlBkp347.Visible = False
        Me.ctlBkp348.Visible = False
        Me.ctlBkp349.Visible = False
        Me.ctlBkp350.Visible = False
        Me.ctlBkp351.Visible = False
        Me.ctlBkp352.Visible = False
        Me.ctlBkp353.Visible = False
        Me.ctlBkp354.Visible = False
        Me.ctlBkp355.Visible = False
        Me.ctlBkp356.Visible = False
        Me.ctlBkp357.Visible = False
        Me.ctlBkp358.Visible = False
        Me.ctlBkp359.Visible = False

        ' This is the last group switched on: btnWakeUp through bspeed plus ctlBkp370 to
        ' ctlBkp372. Every Visible assignment after this block is False.
        Me.btnWakeUp.Visible = True
        Me.btnOmniSwitch.Visible = True
        Me.btnAgg.Visible = True
        Me.btnGIS.Visible = True
        Me.btnAddStelleMaster.Visible = True
        Me.btnList.Visible = True
        Me.btnListDw.Visible = True
        Me.btnCertFoto.Visible = True
        Me.btnUpgradeFW.Visible = True
        Me.bspeed.Visible = True
        Me.ctlBkp370.Visible = True
        Me.ctlBkp371.Visible = True
        Me.ctlBkp372.Visible = True

        ' From here to the end every assignment hides a control. This run covers the autofocus
        ' spectrum image, star list and graph buttons, focuser, slew and guide labels, and
        ' btnManGoto.
        Me.imgAFSpectrum.Visible = False
        Me.lblFullList.Visible = False
        Me.btnFullList.Visible = False
        Me.lblStarGraph.Visible = False
        Me.btnStarGraph.Visible = False
        Me.btnImageStabilize.Visible = False
        Me.lblStarParams.Visible = False
        Me.btnStarParams.Visible = False
        Me.LabelFocuserPosition.Visible = False
        Me.btnBacklash.Visible = False
        Me.lblDEVValue.Visible = False
        Me.btnLiveView_AutoStab.Visible = False
        Me.lblMatriceType.Visible = False
        Me.pb2savefirstthreeimage.Visible = False
        Me.lblPTTrans.Visible = False
        Me.pbPTTrans.Visible = False
        Me.pbDSSOptimization.Visible = False
        Me.lblSettlingTime.Visible = False
        Me.lbMatrixType.Visible = False
        Me.lblPixelAvvici.Visible = False
        Me.LblExitpulse.Visible = False
        Me.LblEntrypulse.Visible = False
        Me.lblSpeedSlew_Move.Visible = False
        Me.lblPrecisione_Asse_Lento.Visible = False
        Me.lblGuideSpeed.Visible = False
        Me.lblControlBrake.Visible = False
        Me.btnManGoto.Visible = False
        Me.LblHomeSt_Vers.Visible = False
        Me.LblReticolo.Visible = False
        ' The numbered run ctlBkp402 through ctlBkp465 is hidden.
        Me.ctlBkp402.Visible = False
        Me.ctlBkp403.Visible = False
        Me.ctlBkp404.Visible = False
        Me.ctlBkp405.Visible = False
        Me.ctlBkp406.Visible = False
        Me.ctlBkp407.Visible = False
        Me.ctlBkp408.Visible = False
        Me.ctlBkp409.Visible = False
        Me.ctlBkp410.Visible = False
        Me.ctlBkp411.Visible = False
        Me.ctlBkp412.Visible = False
        Me.ctlBkp413.Visible = False
        Me.ctlBkp414.Visible = False
        Me.ctlBkp415.Visible = False
        Me.ctlBkp416.Visible = False
        Me.ctlBkp417.Visible = False
        Me.ctlBkp418.Visible = False
        Me.ctlBkp419.Visible = False
        Me.ctlBkp420.Visible = False
        Me.ctlBkp421.Visible = False
        Me.ctlBkp422.Visible = False
        Me.ctlBkp423.Visible = False
        Me.ctlBkp424.Visible = False
        Me.ctlBkp425.Visible = False
        Me.ctlBkp426.Visible = False
        Me.ctlBkp427.Visible = False
        Me.ctlBkp428.Visible = False
        Me.ctlBkp429.Visible = False
        Me.ctlBkp430.Visible = False
        Me.ctlBkp431.Visible = False
        Me.ctlBkp432.Visible = False
        Me.ctlBkp433.Visible = False
        Me.ctlBkp434.Visible = False
        Me.ctlBkp435.Visible = False
        Me.ctlBkp436.Visible = False
        Me.ctlBkp437.Visible = False
        Me.ctlBkp438.Visible = False
        Me.ctlBkp439.Visible = False
        Me.ctlBkp440.Visible = False
        Me.ctlBkp441.Visible = False
        Me.ctlBkp442.Visible = False
        Me.ctlBkp443.Visible = False
        Me.ctlBkp444.Visible = False
        Me.ctlBkp445.Visible = False
        Me.ctlBkp446.Visible = False
        Me.ctlBkp447.Visible = False
        Me.ctlBkp448.Visible = False
        Me.ctlBkp449.Visible = False
        Me.ctlBkp450.Visible = False
        Me.ctlBkp451.Visible = False
        Me.ctlBkp452.Visible = False
        Me.ctlBkp453.Visible = False
        Me.ctlBkp454.Visible = False
        Me.ctlBkp455.Visible = False
        Me.ctlBkp456.Visible = False
        Me.ctlBkp457.Visible = False
        Me.ctlBkp458.Visible = False
        Me.ctlBkp459.Visible = False
        Me.ctlBkp460.Visible = False
        Me.ctlBkp461.Visible = False
        Me.ctlBkp462.Visible = False
        Me.ctlBkp463.Visible = False
        Me.ctlBkp464.Visible = False
        ' The method ends after this assignment without calling Refresh or Invalidate. WinForms
        ' repaints the affected areas when the message loop next runs, so a caller that keeps the
        ' UI thread busy right after bkp will not see the new layout until it returns.
        Me.ctlBkp465.Visible = False

    End Sub

End Class
