' Switches the main window's controls between two layouts depending on one configured option
' value. When Programma.Opzioni.adu equals ci.cj.Demo, bjk hands the whole job to bkl and sets
' nothing itself. Any other value runs bil first and then applies a fixed table of Enabled and
' Visible settings to buttons, panels and labels. Because those settings come after bil, they are
' what remains on the listed controls when bjk returns. Every value in the table is a constant, so
' for those controls the result does not depend on their earlier state.
Partial Public NotInheritable Class FinestraPrincipale
    Inherits Form

#Region "Miscellaneous"
    ''' <summary>
    ''' Takes no arguments and returns nothing; the layout is chosen only by the option read below.
    ''' The assignments in the Else branch are constants, so calling bjk again, for example after
    ''' the option has changed, leaves those controls in the same state each time.
    ''' </summary>
    Private Sub bjk()
        'NON METTERE ENABLE PER DEBUG ma INVISIBLE....SOLO IN COLLAUDO

        If (Programma.Opzioni.adu = ci.cj.Demo) Then

            ' In this branch none of the assignments below run. Every control named in the Else
            ' branch keeps whatever Enabled and Visible state it already had, unless bkl changes
            ' it.
            bkl()

        Else

            ' bil runs before any assignment in this branch. If it sets Visible or Enabled on a
            ' control listed below, that value is overwritten here, so moving this call after the
            ' list would change which setting wins.
            bil()

            'BTN
            cmdConfigDome.Enabled = True
            ' These four command buttons are switched through Enabled rather than Visible, and
            ' only to True. Their Visible property is not touched, so a button hidden elsewhere
            ' stays hidden even though it is now enabled.
            cmdSetParking.Enabled = True
            cmdCalibration.Enabled = True
            cmdSupervisor.Enabled = True

            'NA
            btnSupervisor.Visible = False
            btnStartTracking.Visible = False
            btnOpenRoof.Visible = False
            btnStopRoof.Visible = False
            btnCloseRoof.Visible = False
            btnParkRoof.Visible = False
            btnParkTel.Visible = False
            btnStopTel.Visible = False
            btnHomeTel.Visible = False
            btnParkMount.Visible = False
            btnSlewTele.Visible = False
            btnHomeMount.Visible = False
            btnOpenFlap.Visible = False
            btnCloseFlap.Visible = False
            btnStopFlap.Visible = False
            btnParkAll.Visible = False
            btnParkScope.Visible = False

            ' Of the buttons in this block, only these two are shown. panelTelescope is hidden
            ' near the end of the method, so btnTelescope is visible while that panel is not.
            btnTelescope.Visible = True
            btnConfigTeleMount.Visible = True

            ' Each moving part (RotExt, RotInt, Opt, Cover, Mirror, Shutter, Vent) gets the same
            ' three settings. For Vent, btnStopVent is set to False, while btnOpenVent and
            ' btnCloseVent are set to True. A mechanism handled the same way needs all three lines
            ' to match this layout.
            btnStopRotExt.Visible = False
            btnOpenRotExt.Visible = True
            btnCloseRotExt.Visible = True
            btnStopRotInt.Visible = False
            btnOpenRotInt.Visible = True
            btnCloseRotInt.Visible = True
            btnStopOpt.Visible = False
            btnOpenOpt.Visible = True
            btnCloseOpt.Visible = True
            btnStopCover.Visible = False
            btnOpenCover.Visible = True
            btnCloseCover.Visible = True
            btnStopMirror.Visible = False
            btnOpenMirror.Visible = True
            btnCloseMirror.Visible = True
            btnStopShutter.Visible = False
            btnOpenShutter.Visible = True
            btnCloseShutter.Visible = True
            btnStopVent.Visible = False
            btnOpenVent.Visible = True
            btnCloseVent.Visible = True

            ' The exposure, sky-check and roof panels, the cooling and cover buttons, and the fuse
            ' and power indicator panels down to pnlExternalHeater are all hidden. None of these
            ' names is set again later in the method. pnlFuse1, pnlFuse2, pnlPowerPanel1 and
            ' pnlPowerPanel3 are separate controls from pnlFuse and pnlPowerPanel2, which are
            ' shown further down.
            PanelExposureFlat_B.Visible = False
            PanelExposureFlat_V.Visible = False
            PanelExposureFlat_R.Visible = False
            PanelExposureDark.Visible = False
            PanelExposureScience.Visible = False
            panelCheckSkyQuality.Visible = False
            panelCheckCloud.Visible = False
            PanelROR.Visible = False
            PanelOpenSpace.Visible = False
            btnCoolingOff.Visible = False
            btnCoolingSetPoint.Visible = False
            cmdSensorCover.Visible = False
            cmdAOCover.Visible = False
            cmdEFLCover.Visible = False
            pnlShutterPercent.Visible = False
            pnlFA1.Visible = False
            pnlFuse2.Visible = False
            pnlFuseGenerator.Visible = False
            pnlFuse1.Visible = False
            pnlChargerBattery.Visible = False
            pnlAntibird.Visible = False
            pnlDomeHeater.Visible = False
            pnlPowerPanel3.Visible = False
            pnlPowerPanel1.Visible = False
            pnlExternalHeater.Visible = False

            ' The status rows for Roof, Collimation, VHF, Sirius, Alpy600, TeleMount and UPS
            ' follow one pattern: panel and label shown, reset button hidden. Meteo only has its
            ' panel and label set; no reset button for it is touched in this method.
            pnlStatoRoof.Visible = True
            lblStatoRoof.Visible = True
            btnResetRoof.Visible = False
            pnlStatoCollimation.Visible = True
            lblStatoCollimation.Visible = True
            btnResetCollimation.Visible = False
            pnlStatoVHF.Visible = True
            lblStatoVHF.Visible = True
            btnResetVHF.Visible = False
            pnlStatoSirius.Visible = True
            lblStatoSirius.Visible = True
            btnResetSirius.Visible = False
            pnlStatoAlpy600.Visible = True
            lblStatoAlpy600.Visible = True
            btnResetAlpy600.Visible = False
            pnlStatoTeleMount.Visible = True
            lblStatoTeleMount.Visible = True
            btnResetTeleMount.Visible = False
            pnlStatoUPS.Visible = True
            lblStatoUPS.Visible = True
            btnResetUPS.Visible = False
            pnlStatoMeteo.Visible = True
            lblStatoMeteo.Visible = True

            ' This group of device panels is hidden. pnlVacuumPanel1, 2 and 11 belong to the same
            ' numbered family as panels 5, 6 and 7, which are shown later, so visibility within
            ' that family is chosen member by member.
            pnlDegausser.Visible = False
            pnlTiltSwitch.Visible = False
            pnlElevatorForks.Visible = False
            pnlSignalLight.Visible = False
            pnlEmergencyLight.Visible = False
            pnlStopRotDome.Visible = False
            pnlSnowMelter.Visible = False
            pnlExternalDigitalSensor.Visible = False
            pnlPAC14.Visible = False
            pnlPlugCamera.Visible = False
            pnlAux1.Visible = False
            pnlMB4.Visible = False
            pnlMB1.Visible = False
            pnlAUX2.Visible = False
            pnlVacuumPanel1.Visible = False
            pnlVacuumPanel2.Visible = False
            pnlVacuumPanel11.Visible = False

            ' These power, fan, lamp and heater panels are shown, but their matching buttons are
            ' hidden further down. Those buttons include btnFanTube, btnCoolingFan, btnVacuumFan,
            ' btnHumFan, btnDomeLamp, btnRoofLamp, btnLamp, btnHeater, btnGondolaHeater,
            ' btnCoolingLamp, btnAuxr9 and btnAuxr10. In this layout the panels therefore appear
            ' without those buttons.
            pnlDome.Visible = True
            pnlPowerPanel2.Visible = True
            pnlFuse.Visible = True
            pnlFanFuse.Visible = True
            pnlRoofLamp.Visible = True
            pnlFanTube.Visible = True
            pnlCoolingFan.Visible = True
            pnlVacuumFan.Visible = True
            pnlGondolaHeater.Visible = True
            pnlHumFan.Visible = True
            pnlAuxr9.Visible = True
            pnlLamp.Visible = True
            pnlHeater.Visible = True
            pnlAuxr10.Visible = True
            pnlCoolingLamp.Visible = True
            pnlDomeLamp.Visible = True

            ' The save and configuration buttons are hidden here, together with the long run of
            ' filter, plate, connection and server panels that follows. Everything from this line
            ' to pnlGondolaModule is set to False.
            btnSavePowerPanel.Visible = False
            btnConfFuse.Visible = False
            btnConfFanFuse.Visible = False
            btnSavePowerPanel2.Visible = False
            btnFanTube.Visible = False
            btnCoolingFan.Visible = False
            btnVacuumFan.Visible = False
            btnHumFan.Visible = False
            btnExternalFan.Visible = False
            pnlSetCamera.Visible = False
            pnlFilterReady.Visible = False
            panFilterDirection.Visible = False
            pnlFilterReqPos.Visible = False
            pnlFilterSetAction.Visible = False
            pnlFilterHomeStatus.Visible = False
            pnlFilterConn.Visible = False
            pnlGondolaPLC.Visible = False
            pnlSelectPlate4.Visible = False
            pnlGondolaPower.Visible = False
            pnlDetector.Visible = False
            pnlLedLamp.Visible = False
            pnlUPSAlarm.Visible = False
            pnlSelecteDevice.Visible = False
            pnlRS232.Visible = False
            pnlI2C.Visible = False
            pnluPSGoodBattery.Visible = False
            pnlNewSkyCal.Visible = False
            pnltubeHeater.Visible = False
            pnlGoodUPS.Visible = False
            pnlLinux.Visible = False
            pnlDome1.Visible = False
            pnlDome2.Visible = False
            pnlPlugCameraGondola.Visible = False
            pnlScopeEncoders.Visible = False
            pnlReserved8.Visible = False
            pnlGondolaCommError.Visible = False
            pnlElecPlate2IO.Visible = False
            pnlScopeOREncoders.Visible = False
            pnlReserved3.Visible = False
            pnlReserved4.Visible = False
            pnlReserved5.Visible = False
            pnlElecPlate1IO.Visible = False
            pnlReserved6.Visible = False
            pnlPlate3909R.Visible = False
            pnlSelectPlate2.Visible = False
            pnlReserved7.Visible = False
            pnlSelectPlate1.Visible = False
            pnlelecPlate1Conn.Visible = False
            pnlelecPlate2Conn.Visible = False
            pnlelecPlate3Conn.Visible = False
            pnlelecPlate4Conn.Visible = False
            pnlVaryDevice1Conn.Visible = False
            pnlRockwellDevice1Conn.Visible = False
            pnlDomeWiseDevice2Conn.Visible = False
            pnlDomeWiseDevice1Conn.Visible = False
            pnlDomeWiseCoverDeviceConn.Visible = False
            pnlselectedSkyTempAOPlate.Visible = False
            pnlMeteoConn.Visible = False
            pnlDeviceReady3909.Visible = False
            pnlStatoDevice3909.Visible = False
            pnlConn3909Status.Visible = False
            pnlStatusDigitale.Visible = False
            pnlWindDirDig.Visible = False
            cmdResetOPCServer.Visible = False
            ' pnlAnagrafic here and pnlAnagraphic further down are two distinct controls, and both
            ' end up hidden. Changing the line for one name affects only that control.
            pnlAnagrafic.Visible = False
            pnlCisterna.Visible = False
            pnlPowerDome.Visible = False
            pnlRotation.Visible = False
            pnlScuderia1.Visible = False
            pnlScuderia2.Visible = False
            pnlIridiumModem.Visible = False
            pnlGondolaModule.Visible = False

            ' These panels are shown, but most have a matching btn control hidden near the end of
            ' the method. For example, pnlSkyMonitorA is shown while btnSkyMonitorA is hidden, and
            ' pnlShotD is shown while btnShotD is hidden. pnlExternnalFan is shown, and
            ' btnExternalFan was hidden earlier.
            pnlExternnalFan.Visible = True
            pnlAuxr12.Visible = True
            pnlAuxr13.Visible = True
            pnlAuxr14.Visible = True
            pnlGate.Visible = True
            pnlMeteoPower.Visible = True
            pnlScope.Visible = True
            pnlCamera.Visible = True
            pnlSkyMonitorA.Visible = True
            pnlSkyMonitorB.Visible = True
            pnlPlugAUX.Visible = True
            pnlPlugAUX1.Visible = True
            pnlPlugAUX2.Visible = True
            pnlVacuumPanel5.Visible = True
            pnlVacuumPanel6.Visible = True
            pnlVacuumPanel7.Visible = True
            pnlCrioPanel.Visible = True
            pnlFilterCamera.Visible = True
            pnlCurrentPosition.Visible = True
            pnlFilterShot.Visible = True
            pnlReticolo.Visible = True
            pnlHartmann.Visible = True
            pnlPupil.Visible = True
            pnlMask.Visible = True
            pnlGriglia.Visible = True
            pnlShot.Visible = True
            pnlShotOut.Visible = True
            pnlShotIn.Visible = True
            pnlShotLamp.Visible = True
            pnlShotD.Visible = True
            ' Unlike the per-panel buttons hidden later, these six buttons are shown, so they are
            ' the buttons that stay visible next to the panels above.
            btnDome.Visible = True
            btnTeleMount.Visible = True
            btnCamera.Visible = True
            btnSensor.Visible = True
            btnFlap.Visible = True
            btnTilt.Visible = True

            ' Timers, test and run-state panels, the Rockwell and WES panels and the server and
            ' PLC panels are all hidden. pnlWES5, 6, 11 and 12 and pnlRockwell3 are hidden again
            ' in the final block, so the whole WES and Rockwell set listed in this method ends up
            ' hidden.
            pnlTimer24.Visible = False
            pnlITicino.Visible = False
            pnlTimer2.Visible = False
            pnlDefaultTimer.Visible = False
            pnlAuxr8.Visible = False
            btnPowerSetPoint.Visible = False
            pnlCorrezione.Visible = False
            pnluScope.Visible = False
            pnlCmd48.Visible = False
            pnlAttuatore.Visible = False
            pnlIstruzioneTest.Visible = False
            pnlResult.Visible = False
            pnlStep.Visible = False
            pnlCorrFis.Visible = False
            pnlRegMake.Visible = False
            pnlEpopea.Visible = False
            pnlInit.Visible = False
            pnlService.Visible = False
            pnlRunning.Visible = False
            pnlEndRun.Visible = False
            pnlRunState.Visible = False
            pnlKMP04.Visible = False
            pnlMetasCalraVia.Visible = False
            pnlCTronic.Visible = False
            btnHalogen.Visible = False
            pnlRemoteStation.Visible = False
            pnlRockwell1.Visible = False
            pnlRockwell2.Visible = False
            pnlWES1.Visible = False
            pnlWES2.Visible = False
            pnlWES3.Visible = False
            pnlWES4.Visible = False
            pnlWES7.Visible = False
            pnlWES8.Visible = False
            pnlWES9.Visible = False
            pnlWES10.Visible = False
            pnlSensorCover.Visible = False
            pnlVaryPLC.Visible = False
            pnlRemoteServer.Visible = False
            pnlRemoteMeteo.Visible = False
            pnlSkyCameraServer.Visible = False
            pnlSnappyServer.Visible = False
            pnlDLNPServer.Visible = False
            pnlPLCVacuum.Visible = False
            pnlElevetorPLC.Visible = False
            pnlPac.Visible = False
            pnlSkyMonitorServer.Visible = False
            pnlPLC2.Visible = False

            ' The status panels from here to panelTiltMin are shown, but their labels, from
            ' lblStatoSkyCamera through lblTiltMin, are hidden near the end. These panels
            ' therefore display without those labels, the opposite of the Roof-to-Meteo rows
            ' above, whose labels are shown.
            pnlStatoSkyCamera.Visible = True
            pnlStatoSnappy.Visible = True
            pnlStatoCCTV.Visible = True
            pnlStatoCCD.Visible = True
            pnlStatoSkyMonitor.Visible = True
            pnlStatoDayLight.Visible = True
            pnlStatoDug.Visible = True
            pnlStatoIridiumModem.Visible = True
            pnlStartup.Visible = True
            pnlFlap.Visible = True
            pnlCoverExt.Visible = True
            pnlFlangia.Visible = True
            pnlRotInt.Visible = True
            pnlRotExt.Visible = True
            pnlOptical.Visible = True
            pnlSW.Visible = True
            panelTiltHour.Visible = True
            panelTiltMin.Visible = True

            ' pnlDLC1, 4, 5 and 7 are hidden here, and pnlDLC2, 3, 6, 8, 9 and 10 are hidden
            ' later, so no DLC panel set in this method is left visible. The Stato panels for the
            ' mechanisms are hidden, while their Open and Close buttons were shown above.
            pnlDLC1.Visible = False
            pnlDLC4.Visible = False
            pnlDLC5.Visible = False
            pnlDLC7.Visible = False
            pnlStatoFlap.Visible = False
            pnlStatoMirror.Visible = False
            pnlStatoCoverExt.Visible = False
            pnlStatoFlangia.Visible = False
            pnlStatoRotInt.Visible = False
            pnlStatoRotExt.Visible = False
            pnlStatoMount.Visible = False
            pnlStatodetector.Visible = False
            pnlStatoligth.Visible = False
            pnlStatoBrake.Visible = False
            pnlStatoOptical.Visible = False
            pnlStatoLevel.Visible = False

            ' The panels from panelAzHour to panelRADEC are shown, while their labels lblAzHour
            ' through lblRADEC are hidden near the end. pnlStatoDia, pnlStatoDigit, pnlStatoS2 and
            ' pnlStatoSW have no label set in this method. lblSW belongs to pnlSW, not to
            ' pnlStatoSW.
            pnlStatoDia.Visible = True
            pnlStatoDigit.Visible = True
            pnlStatoS2.Visible = True
            pnlStatoSW.Visible = True
            panelAzHour.Visible = True
            panelAzMin.Visible = True
            panelAltHour.Visible = True
            panelAltMin.Visible = True
            PanelScope.Visible = True
            PanelScopeDomeWise.Visible = True
            PanelScopeSkyWise.Visible = True
            PanelTCSRequested.Visible = True
            panelTCSPosition.Visible = True
            PanelMountTCSRequested.Visible = True
            panelMountTCSPos.Visible = True
            PanelHaDec.Visible = True
            panelRADEC.Visible = True

            ' From here to the end, every assignment is False. This block completes several
            ' numbered families split across the method. For example, VacuumPanel 1, 2 and 11 were
            ' hidden earlier, 5, 6 and 7 are shown, and 3, 4, 8, 9 and 10 are hidden here.
            ' Changing one family member therefore means finding its own line rather than a range.
            panelTelescope.Visible = False
            panelTukanDome.Visible = False
            PanelStar.Visible = False
            pnlAnagraphic.Visible = False
            pnlDLC2.Visible = False
            pnlDLC3.Visible = False
            pnlDLC6.Visible = False
            pnlDLC8.Visible = False
            pnlDLC9.Visible = False
            pnlDLC10.Visible = False
            pnlWES5.Visible = False
            pnlWES6.Visible = False
            pnlWES11.Visible = False
            pnlWES12.Visible = False
            pnlReserved1.Visible = False
            pnlReserved2.Visible = False
            pnlReserved9.Visible = False
            pnlReserved10.Visible = False
            pnlAuxr1.Visible = False
            pnlAuxr2.Visible = False
            pnlAuxr3.Visible = False
            pnlAuxr4.Visible = False
            pnlAuxr5.Visible = False
            pnlAuxr6.Visible = False
            pnlAuxr7.Visible = False
            pnlAuxr11.Visible = False
            pnlAuxr15.Visible = False
            pnlAuxr16.Visible = False
            pnlVacuumPanel3.Visible = False
            pnlVacuumPanel4.Visible = False
            pnlVacuumPanel8.Visible = False
            pnlVacuumPanel9.Visible = False
            pnlVacuumPanel10.Visible = False
            pnlPowerPanel4.Visible = False
            pnlPowerPanel5.Visible = False
            pnlFuse3.Visible = False
            pnlFuse4.Visible = False
            pnlMB2.Visible = False
            pnlMB3.Visible = False
            pnlAux3.Visible = False
            pnlAux4.Visible = False
            pnlPLC1.Visible = False
            pnlPLC3.Visible = False
            pnlRockwell3.Visible = False
            pnlSelectPlate3.Visible = False
            pnlelecPlate5Conn.Visible = False
            pnlElecPlate3IO.Visible = False
            pnlElecPlate4IO.Visible = False
            pnlDome3.Visible = False
            pnlDome4.Visible = False
            pnlTimer1.Visible = False
            pnlTimer3.Visible = False
            pnlSkyMonitorC.Visible = False
            pnlPlugAUX3.Visible = False
            pnlShotA.Visible = False
            pnlShotB.Visible = False
            pnlShotC.Visible = False
            pnlFA2.Visible = False
            pnlFA3.Visible = False
            pnlCmd49.Visible = False
            pnlCmd50.Visible = False
            ' These buttons are the partners of panels shown earlier (pnlGate, pnlMeteoPower,
            ' pnlScope, pnlCamera, the PlugAUX, VacuumPanel and Shot panels and others). Hiding
            ' them here leaves those panels visible without their buttons. This happens only if
            ' the buttons are not placed inside a hidden parent; Visible on a child does not
            ' override a hidden container.
            btnPowerSetPoint2.Visible = False
            btnHalogen2.Visible = False
            btnSavePowerPanel3.Visible = False
            btnConfFuse2.Visible = False
            btnGate.Visible = False
            btnLamp.Visible = False
            btnHeater.Visible = False
            btnDomeLamp.Visible = False
            btnRoofLamp.Visible = False
            btnCoolingLamp.Visible = False
            btnGondolaHeater.Visible = False
            btnMeteoPower.Visible = False
            btnScopePower.Visible = False
            btnCameraPower.Visible = False
            btnSkyMonitorA.Visible = False
            btnSkyMonitorB.Visible = False
            btnPlugAUX.Visible = False
            btnPlugAUX1.Visible = False
            btnPlugAUX2.Visible = False
            btnCrioPanel.Visible = False
            btnVacuumPanel5.Visible = False
            btnVacuumPanel6.Visible = False
            btnVacuumPanel7.Visible = False
            btnAuxr9.Visible = False
            btnAuxr10.Visible = False
            btnAuxr12.Visible = False
            btnAuxr13.Visible = False
            btnAuxr14.Visible = False
            btnFilterCamera.Visible = False
            btnCurrentPosition.Visible = False
            btnFilterShot.Visible = False
            btnReticolo.Visible = False
            btnHartmann.Visible = False
            btnPupil.Visible = False
            btnMask.Visible = False
            btnGriglia.Visible = False
            btnShot.Visible = False
            btnShotOut.Visible = False
            btnShotIn.Visible = False
            btnShotLamp.Visible = False
            btnShotD.Visible = False
            ' These labels belong to panels shown earlier in the method (pnlStatoSkyCamera through
            ' panelRADEC). Hiding the labels while keeping the panels means that removing one of
            ' these lines makes that label appear in this layout.
            lblStatoSkyCamera.Visible = False
            lblStatoSnappy.Visible = False
            lblStatoCCTV.Visible = False
            lblStatoCCD.Visible = False
            lblStatoSkyMonitor.Visible = False
            lblStatoDayLight.Visible = False
            lblStatoDug.Visible = False
            lblStatoIridiumModem.Visible = False
            lblStartup.Visible = False
            lblFlap.Visible = False
            lblCoverExt.Visible = False
            lblFlangia.Visible = False
            lblRotInt.Visible = False
            lblRotExt.Visible = False
            lblOptical.Visible = False
            lblSW.Visible = False
            lblTiltHour.Visible = False
            lblTiltMin.Visible = False
            lblAzHour.Visible = False
            lblAzMin.Visible = False
            lblAltHour.Visible = False
            lblAltMin.Visible = False
            lblScope.Visible = False
            lblScopeDomeWise.Visible = False
            lblScopeSkyWise.Visible = False
            lblTCSRequested.Visible = False
            lblTCSPosition.Visible = False
            lblMountTCSRequested.Visible = False
            lblMountTCSPos.Visible = False
            lblHaDec.Visible = False
            lblRADEC.Visible = False
            ' lblTelescope, lblTukanDome, lblStar and lblAnagraphic are hidden along with their
            ' panels, which were hidden at the start of this final block. lblCTronic matches
            ' pnlCTronic, hidden earlier, so both parts of each of these pairs end up hidden.
            lblTelescope.Visible = False
            lblTukanDome.Visible = False
            lblStar.Visible = False
            lblAnagraphic.Visible = False
            lblCTronic.Visible = False

        End If

    End Sub

#End Region


End Class
