' Sets the form's controls according to the global run mode. A demo run hands the whole job to
' ApplyDemoLayout. Any other mode first calls PrepareLayout and then writes a fixed True or False
' into the Enabled or Visible property of a long list of controls, each reached through its own
' accessor call. The only shared state read is AppGlobals.Status.RunMode, sampled once per call,
' so a later change of mode is not reflected until the method runs again. Every property written
' here gets a constant, so each one ends with the same value whatever it held before the call.
Partial Public NotInheritable Class FORM_ROLL_OFF
    Inherits Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; the run mode in AppGlobals.Status alone picks one of
    ''' two branches when the method is called. Controls not named in the non-demo branch keep
    ''' whatever state they already had, including anything PrepareLayout leaves them with.
    ''' </summary>
    Private Sub ApplyRollOffLayout()
        ' Only the Demo value selects the short branch; every other RunMode value, including one
        ' added to the enumeration later, falls through to the full layout. For example, with
        ' RunMode equal to Demo only ApplyDemoLayout runs, and none of the assignments after Else
        ' happen on that call.
        If AppGlobals.Status.RunMode = RunModes.RunMode.Demo Then
            ' On this path the method does nothing after this call, so it touches no Enabled or
            ' Visible property directly; edits to the list in the other branch have no effect in
            ' demo runs.
            ApplyDemoLayout()
        Else
            ' PrepareLayout runs before the explicit assignments, so they take precedence. If it
            ' sets the Visible or Enabled property of a control that is also named below, the
            ' later assignment below is the value that remains. Moving this call after the list
            ' would reverse that precedence.
            PrepareLayout()
            ' These four calls are the only Enabled writes in the method, and all set True. None
            ' of these four controls has its Visible property set in this method, so whether they
            ' appear depends on state set before this point. The method disables nothing, so any
            ' control disabled earlier stays disabled unless it is one of these four.
            BTG_ManDome_mDomeVent1().Enabled = True
            BTG_LabelVal14().Enabled = True
            BTG_ManDome_mDomeVent2().Enabled = True
            BTG_LabelVal15().Enabled = True

            ' From here on every line writes a constant to Visible, so each listed control's final
            ' visibility does not depend on its previous value. Hidden controls keep their Enabled
            ' state, which the method changes only for the four above.
            BTG_LabelVal5().Visible = False
            BTG_LabelVal10().Visible = False
            ' BTG_StopDome is hidden while BTG_ManDome_mDomeStop on the next line is shown, so
            ' only the second of the two stays visible in this mode.
            BTG_StopDome().Visible = False
            BTG_ManDome_mDomeStop().Visible = True
            ' Captions and values are set one by one, not as pairs. Here BTG_LabelCap5 and
            ' BTG_LabelCap10 are hidden along with BTG_LabelVal5 and BTG_LabelVal10, which
            ' matches, but the same pairing is not kept everywhere.
            BTG_LabelCap5().Visible = False
            BTG_LabelCap10().Visible = False
            BTG_ManDome_LabelCap32().Visible = False
            BTG_ManDome_LabelCap41().Visible = False
            BTG_LabelVal16().Visible = False
            BTG_LabelCap16().Visible = False
            BTG_LabelCap40().Visible = False
            BTG_LabelVal30().Visible = False
            BTG_LabelCap43().Visible = False
            BTG_LabelVal29().Visible = False
            BTG_LabelCap17().Visible = False
            BTG_LabelCap9().Visible = False
            ' BTG_ManDome_mDomeRight and BTG_ManDome_mDomeLeft get opposite states, and so do
            ' BTG_ManDome_magazzinoFrais and BTG_ManDome_magazzinoRetro a few lines down. Changing
            ' only one member of such a pair could leave both or neither visible.
            BTG_ManDome_mDomeRight().Visible = False
            BTG_ManDome_mDomeLeft().Visible = True
            BTG_ManDome_magazzinoFrais().Visible = True
            ' BTG_ManDome_mCovMotDomeON is hidden and BTG_ManDome_mCovMotDomeOFF shown. Likewise
            ' BTG_ManDome_mCovOpenDome is hidden while BTG_ManDome_mCovMotOpenDome and
            ' BTG_ManDome_mCovMotCloseDome are shown, so these neighbouring controls end in mixed
            ' states.
            BTG_ManDome_mCovMotDomeON().Visible = False
            BTG_ManDome_LabelCap13().Visible = True
            BTG_ManDome_mCovMotDomeOFF().Visible = True
            BTG_ManDome_mCovOpenDome().Visible = False
            BTG_ManDome_mCovMotOpenDome().Visible = True
            BTG_ManDome_mCovMotCloseDome().Visible = True
            BTG_ManDome_magazzinoRetro().Visible = False
            BTG_ManDome_mPhotoCamera().Visible = True
            BTG_ManDome_doubleStep().Visible = True
            ' BTG_ManDome_mMoonlight is hidden while BTG_ManDome_mSunlight and
            ' BTG_ManDome_mBaderMoon just below are shown; the three do not share one state.
            BTG_ManDome_mMoonlight().Visible = False
            BTG_ManDome_mSunlight().Visible = True
            BTG_ManDome_mBaderMoon().Visible = True
            BTG_ManDome_mCalib().Visible = False
            BTG_LabelCap7().Visible = True
            BTG_LabelVal26().Visible = True
            ' This is where the caption and value pairing breaks: BTG_LabelVal26 is shown on the
            ' line above while BTG_LabelCap26 is hidden. The same happens with BTG_LabelCap22
            ' against BTG_LabelVal23 and BTG_LabelVal25, so check each caption and value on its
            ' own when editing.
            BTG_LabelCap26().Visible = False
            BTG_LabelVal25().Visible = True
            BTG_LabelVal23().Visible = True
            BTG_LabelCap22().Visible = False
            BTG_LabelVal34().Visible = True
            ' BTG_BarcodeStado is the last control shown in this opening mixed group. Every
            ' assignment from the next line up to BTG_ManDome_lLoadPressure sets Visible to False.
            BTG_BarcodeStado().Visible = True
            BTG_ManDome_LabelCap23().Visible = False
            BTG_ManDome_IntDome().Visible = False
            BTG_ManDome_LabelCap39().Visible = False
            BTG_LabelVal31().Visible = False
            BTG_LabelCap44().Visible = False
            BTG_LabelVal32().Visible = False
            BTG_LabelCap18().Visible = False
            BTG_LabelCap24().Visible = False
            BTG_ManDome_LabelCap25().Visible = False
            BTG_LabelVal20().Visible = False
            BTG_LabelCap34().Visible = False
            BTG_LabelVal21().Visible = False
            BTG_LabelCap35().Visible = False
            ' The selector, speed and dome-positioning accessors in this run are all hidden
            ' outright, so in this mode none of them can show, whatever their earlier state.
            BTG_ManDome_mCSSelec().Visible = False
            BTG_ManDome_mSGSelec().Visible = False
            BTG_ManDome_SPEED2().Visible = False
            BTG_ManDome_SPEED4().Visible = False
            BTG_ManDome_CancelAutoDome().Visible = False
            BTG_ManDome_ParkDome().Visible = False
            BTG_ManDome_LatDome().Visible = False
            BTG_ManDome_LonDome().Visible = False
            BTG_ManDome_AzFineDome().Visible = False
            BTG_ManDome_ElFineDome().Visible = False
            BTG_ManDome_ElevStepDome().Visible = False
            BTG_ManDome_aziDome().Visible = False
            BTG_ManDome_ElevDome().Visible = False
            BTG_ManDome_PrimDome().Visible = False
            BTG_ManDome_FineAlignDome().Visible = False
            BTG_ManDome_OpSlewDome().Visible = False
            BTG_ManDome_SetParkDome().Visible = False
            BTG_ManDome_NadirAtDome().Visible = False
            BTG_ManDome_SetDomeAzOnScope().Visible = False
            BTG_ManDome_SetDomeElOnScope().Visible = False
            BTG_ManDome_lEast().Visible = False
            BTG_ManDome_lWest().Visible = False
            BTG_ManDome_DomeINGread().Visible = False
            BTG_ManDome_ring().Visible = False
            BTG_ManDome_lLatitude().Visible = False
            BTG_ManDome_lHour().Visible = False
            BTG_ManDome_lSetAzDome().Visible = False
            BTG_ManDome_lSetElDome().Visible = False
            BTG_ManDome_AzVelIDome().Visible = False
            BTG_ManDome_lMainTelescope().Visible = False
            BTG_ManDome_lAz().Visible = False
            BTG_ManDome_lEl().Visible = False
            BTG_ManDome_IMOB().Visible = False
            BTG_ManDome_lTarget().Visible = False
            BTG_ManDome_lDomeAz().Visible = False
            BTG_ManDome_lDomeEl().Visible = False
            BTG_ManDome_lAzDome().Visible = False
            BTG_ManDome_lElDome().Visible = False
            BTG_ManDome_lSalita().Visible = False
            BTG_ManDome_lScala().Visible = False
            BTG_ManDome_lAzActual().Visible = False
            BTG_ManDome_lElActual().Visible = False
            BTG_ManDome_lAzFinal().Visible = False
            BTG_ManDome_lElFinal().Visible = False
            BTG_ManDome_lAzOffset().Visible = False
            BTG_ManDome_lElOffset().Visible = False
            BTG_ManDome_lAzVel().Visible = False
            BTG_ManDome_lElVel().Visible = False
            BTG_ManDome_lFreqAz().Visible = False
            BTG_ManDome_lFreqEl().Visible = False
            ' The BTG_ManDome_mHome, mSlave, mDomeAuto and mDomeManual accessors are hidden
            ' together with their neighbours; none of them appears anywhere in the True block
            ' further down.
            BTG_ManDome_mHome().Visible = False
            BTG_ManDome_mSlave().Visible = False
            BTG_ManDome_mDomeAuto().Visible = False
            BTG_ManDome_mDomeManual().Visible = False
            BTG_ManDome_mDomeElecCover().Visible = False
            BTG_ManDome_newHome().Visible = False
            BTG_ManDome_lTimeToSectorLHomeDome().Visible = False
            BTG_ManDome_Direction().Visible = False
            BTG_ManDome_DelayCore().Visible = False
            BTG_ManDome_SpeedCore().Visible = False
            BTG_ManDome_Sector1().Visible = False
            BTG_ManDome_Sector2().Visible = False
            BTG_ManDome_Sector3().Visible = False
            BTG_ManDome_popSectors().Visible = False
            BTG_ManDome_lSuds().Visible = False
            BTG_ManDome_lEst().Visible = False
            BTG_ManDome_lNord().Visible = False
            BTG_ManDome_lOvest().Visible = False
            BTG_ManDome_lStatoCielo().Visible = False
            BTG_ManDome_lNumConv().Visible = False
            BTG_ManDome_lVelVento().Visible = False
            BTG_ManDome_PopupXMonitorDome().Visible = False
            BTG_ManDome_SPEED_CORE_LEADER().Visible = False
            BTG_ManDome_DEG1().Visible = False
            BTG_ManDome_lNumCicli().Visible = False
            BTG_ManDome_lRealCycles().Visible = False
            BTG_ManDome_mSPEEDD().Visible = False
            BTG_ManDome_LabelCap6().Visible = False
            BTG_ManDome_Label4().Visible = False
            BTG_ManDome_CalibrationToRestore().Visible = False
            BTG_ManDome_DomeAlign().Visible = False
            BTG_ManDome_Rain().Visible = False
            BTG_ManDome_Person().Visible = False
            BTG_ManDome_LabelCap20().Visible = False
            BTG_ManDome_LabelCap14().Visible = False
            BTG_ManDome_mPulizie().Visible = False
            BTG_ManDome_lNominalCalibration().Visible = False
            BTG_ManDome_lCoreFirmwerVersionMN().Visible = False
            BTG_ManDome_mCalibrationBACK().Visible = False
            ' The BTG_LabelTaratura accessors are written in no numeric order: 27, then 4 through
            ' 12, then 3, and so on. Each one is assigned only once in the method, so its position
            ' in the list does not change the value it ends with.
            BTG_LabelTaratura27().Visible = False
            BTG_LabelTaratura4().Visible = False
            BTG_LabelTaratura5().Visible = False
            BTG_LabelTaratura6().Visible = False
            BTG_LabelTaratura7().Visible = False
            BTG_LabelTaratura8().Visible = False
            BTG_LabelTaratura9().Visible = False
            BTG_LabelTaratura10().Visible = False
            BTG_LabelTaratura11().Visible = False
            BTG_LabelTaratura12().Visible = False
            ' The three BTG_ManDome_mEncButton accessors, DECDOME, DECCOBOTH and COVERBOTH, are
            ' spread among the LabelTaratura lines, but all three get False just like the labels
            ' around them.
            BTG_ManDome_mEncButtonDECDOME().Visible = False
            BTG_LabelTaratura3().Visible = False
            BTG_ManDome_mEncButtonDECCOBOTH().Visible = False
            BTG_LabelTaratura17().Visible = False
            BTG_LabelTaratura15().Visible = False
            BTG_LabelTaratura19().Visible = False
            BTG_LabelTaratura13().Visible = False
            BTG_LabelTaratura18().Visible = False
            BTG_LabelTaratura14().Visible = False
            BTG_LabelTaratura20().Visible = False
            BTG_LabelTaratura2().Visible = False
            BTG_LabelTaratura21().Visible = False
            BTG_LabelTaratura22().Visible = False
            BTG_LabelTaratura26().Visible = False
            BTG_ManDome_mEncButtonCOVERBOTH().Visible = False
            BTG_ManDome_popForceCovercalibration().Visible = False
            BTG_LabelTaratura16().Visible = False
            BTG_LabelTaratura24().Visible = False
            BTG_LabelTaratura23().Visible = False
            BTG_ManDome_lLevel().Visible = False
            BTG_ManDome_lSPEED_CORE_LEADER_LEADER().Visible = False
            BTG_ManDome_popCORRECTOR().Visible = False
            BTG_ManDome_mSetDomeAzimuth().Visible = False
            BTG_ManDome_lDegSec().Visible = False
            BTG_ManDome_Label1().Visible = False
            BTG_ManDome_lNOMINAL_REVOLUTION_IN_MICROSTEPS().Visible = False
            BTG_ManDome_lG7xx_FIRMWARE().Visible = False
            ' BTG_ManDome_mCalibrationF7xxManual7xx is hidden here, while
            ' BTG_ManDome_mCalibrationF7xx and BTG_ManDome_mCalibrationF7xxManual7xxRESET are
            ' shown in the block that follows. These three similarly named accessors end in
            ' different states.
            BTG_ManDome_mCalibrationF7xxManual7xx().Visible = False
            BTG_ManDome_mSaveCalibration().Visible = False
            BTG_ManDome_mAutoAziDome().Visible = False
            ' BTG_ManDome_mEncCalDOME, mEncCalCOVER, mCovOpeningCal and mValVelCalTitSlew3 are
            ' hidden. BTG_ManDome_mEncCalDOMERINO, mEncCalCOVERRINO, mCovOpeningCalRINO and
            ' mValVelCalTitSlew2 are shown below, so for the first three the RINO-suffixed variant
            ' is the visible one in this mode.
            BTG_ManDome_mEncCalDOME().Visible = False
            BTG_ManDome_mEncCalCOVER().Visible = False
            BTG_ManDome_mCovOpeningCal().Visible = False
            BTG_ManDome_mValVelCalTitSlew3().Visible = False
            BTG_ManDome_mFindDomeHome().Visible = False
            BTG_ManDome_mARCSEC1().Visible = False
            BTG_ManDome_mStartBrainStorm().Visible = False
            BTG_ManDome_mLockBrainStorm().Visible = False
            BTG_ManDome_mUnlockBrainStorm().Visible = False
            BTG_ManDome_mStopBrainStorm().Visible = False
            BTG_ManDome_mRemoteReadEnc().Visible = False
            ' This block, ending at BTG_ManDome_OldWindowDome, is the only unbroken run of True
            ' assignments in the method. It is the place where a control that must appear in the
            ' non-demo layout is listed, in addition to the few shown in the opening mixed group.
            BTG_ManDome_lLoadPressure().Visible = True
            BTG_ManDome_mCloseCover().Visible = True
            BTG_ManDome_mOpenCover().Visible = True
            BTG_ManDome_mStopCover().Visible = True
            BTG_ManDome_lMovStatusCover().Visible = True
            BTG_LabelVal4().Visible = True
            BTG_ManDome_lReadCalibration().Visible = True
            BTG_ManDome_lVersion().Visible = True
            BTG_ManDome_lFrim().Visible = True
            BTG_LabelTit2Taratura().Visible = True
            BTG_LabelVal8().Visible = True
            BTG_LabelVal3().Visible = True
            BTG_LabelCap2().Visible = True
            BTG_LabelVal2().Visible = True
            ' BTG_ManDome_mCalibrationF7xx and BTG_ManDome_mCalibrationF7xxManual7xxRESET are
            ' shown here as the counterparts of the hidden BTG_ManDome_mCalibrationF7xxManual7xx
            ' above.
            BTG_ManDome_mCalibrationF7xx().Visible = True
            BTG_ManDome_mCalibrationF7xxManual7xxRESET().Visible = True
            BTG_LabelCap3().Visible = True
            BTG_LabelVal9().Visible = True
            BTG_ManDome_mPrintTelemetry().Visible = True
            BTG_ManDome_mDomeDeviceChooser().Visible = True
            BTG_PARAMETRI_TARATURA().Visible = True
            BTG_ManDome_mEncCalDOMERINO().Visible = True
            BTG_ManDome_mEncCalCOVERRINO().Visible = True
            BTG_ManDome_mCovOpeningCalRINO().Visible = True
            BTG_ManDome_mValVelCalTitSlew2().Visible = True
            BTG_LabelVal1().Visible = True
            ' BTG_ManDome_DriverAlarmFilter and BTG_ManDome_SAFETY are shown, while
            ' BTG_ManDome_DriverAlarmFilterRINO and BTG_ManDome_SAFETYRINO are hidden a few lines
            ' below. This is the reverse of the calibration accessors above, where the RINO
            ' variant was the visible one.
            BTG_ManDome_DriverAlarmFilter().Visible = True
            BTG_ManDome_SAFETY().Visible = True
            BTG_ManDome_mResetPLCElec().Visible = True
            ' BTG_ManDome_OldPwrCover, OldWindowCover, OldPwrDome and OldWindowDome are shown,
            ' while the four BTG_ManDome_cboxAutosave accessors with matching suffixes are hidden
            ' further down, so these four show without them.
            BTG_ManDome_New().Visible = True
            BTG_ManDome_OldPwrCover().Visible = True
            BTG_ManDome_OldWindowCover().Visible = True
            BTG_ManDome_OldPwrDome().Visible = True
            BTG_ManDome_OldWindowDome().Visible = True
            ' From here to the end of the branch every assignment sets Visible to False. A control
            ' that should appear in this mode must have its value changed here or be moved to the
            ' True block, not merely appended.
            BTG_ManDome_DeviceSelectionBAC().Visible = False
            BTG_ManDome_DeviceSelectionENC().Visible = False
            BTG_ManDome_DriverAlarmFilterRINO().Visible = False
            BTG_ManDome_SAFETYRINO().Visible = False
            BTG_ManDome_lWeatherDome().Visible = False
            BTG_ManDome_lRainBrain().Visible = False
            BTG_ManDome_HeartbeatSP().Visible = False
            BTG_ManDome_Panel_HeartbeatOPT().Visible = False
            BTG_ManDome_mStore().Visible = False
            BTG_ManDome_lTimeToHomeSearchCover().Visible = False
            BTG_ManDome_lTimeToCloseCover().Visible = False
            BTG_ManDome_mHomeCover().Visible = False
            BTG_ManDome_mCalibrateCover().Visible = False
            BTG_ManDome_mOpenMinValue().Visible = False
            BTG_ManDome_mCalMaxValueCover().Visible = False
            BTG_ManDome_mCalMinValueCover().Visible = False
            BTG_ManDome_mCalibrateCover1().Visible = False
            BTG_ManDome_mCalibrateCover2().Visible = False
            BTG_ManDome_lTimeToCloseDome().Visible = False
            ' BTG_ManDome_Rain1, Rain2 and Rain3 are hidden here, as BTG_ManDome_Rain already was
            ' earlier, so all four end hidden.
            BTG_ManDome_Rain1().Visible = False
            BTG_ManDome_Rain2().Visible = False
            BTG_ManDome_Rain3().Visible = False
            BTG_ManDome_cathedralCover().Visible = False
            BTG_ManDome_mCalPotCover().Visible = False
            BTG_ManDome_lNumberOfFWDFullLoops().Visible = False
            BTG_ManDome_lNumberOfBKWFullLoops().Visible = False
            BTG_ManDome_mBacklashFlushup().Visible = False
            BTG_ManDome_mForceBkwLoops().Visible = False
            BTG_ManDome_mDomeCalibrate1().Visible = False
            BTG_ManDome_mDomeCalibrate2().Visible = False
            BTG_ManDome_CatchDistance().Visible = False
            BTG_ManDome_GotoForce().Visible = False
            BTG_ManDome_rain_sensor().Visible = False
            BTG_ManDome_disable_closure().Visible = False
            BTG_ManDome_disable_Parking().Visible = False
            BTG_ManDome_PLCBypass().Visible = False
            BTG_ManDome_OperatingMode().Visible = False
            BTG_ManDome_mRainOff().Visible = False
            BTG_ManDome_mRainOn().Visible = False
            BTG_ManDome_mBadWeatherClosure().Visible = False
            BTG_ManDome_mSafetyModeClosure().Visible = False
            BTG_ManDome_lHomeCatchInMicrostepsForTheDome().Visible = False
            BTG_ManDome_divider().Visible = False
            BTG_ManDome_gpOverload().Visible = False
            BTG_ManDome_lFirmwareVersion().Visible = False
            BTG_ManDome_mGroupPrce().Visible = False
            BTG_ManDome_ConstantTorque().Visible = False
            BTG_ManDome_Switch_Cover_Strategy().Visible = False
            BTG_ManDome_mCSSel().Visible = False
            BTG_ManDome_mSGSel().Visible = False
            BTG_ManDome_Bypass_Optic().Visible = False
            BTG_ManDome_session().Visible = False
            BTG_ManDome_WEATHER_SENSOR_DATA().Visible = False
            BTG_ManDome_gpFatalError().Visible = False
            BTG_ManDome_m60minutes().Visible = False
            BTG_ManDome_gpDriverErrorCover().Visible = False
            BTG_ManDome_gpDriverErrorDome().Visible = False
            ' The four cboxAutosave accessors are hidden here and are not written anywhere else in
            ' the method, so False is their final value on every non-demo call.
            BTG_ManDome_cboxAutosavePwrDome().Visible = False
            BTG_ManDome_cboxAutosaveWindowDome().Visible = False
            BTG_ManDome_cboxAutosavePwrCover().Visible = False
            BTG_ManDome_cboxAutosaveWindowCover().Visible = False
            BTG_ManDome_lStouchPipeRestoreEl().Visible = False
            BTG_ManDome_lStouchPipeRestoreAz().Visible = False
            BTG_ManDome_cboxEnableLearnModeSens().Visible = False
            BTG_ManDome_lNomialCalibrationCover().Visible = False
            BTG_ManDome_mSkipNomCalibCover().Visible = False
            BTG_ManDome_lNominalCalibrationFinalheck().Visible = False
            BTG_ManDome_lNomCalibDome().Visible = False
            BTG_ManDome_lRestorCalibration().Visible = False
            BTG_ManDome_lRestorCalibrationRING().Visible = False
            BTG_ManDome_lRestorCalibrationCover().Visible = False
            BTG_ManDome_lSensorStatusDome1().Visible = False
            BTG_ManDome_lSensorStatusCover1().Visible = False
            BTG_ManDome_lSensorStatusDome2().Visible = False
            BTG_ManDome_lSensorStatusCover2().Visible = False
            BTG_ManDome_lFlagDome().Visible = False
            BTG_ManDome_lFlagCover().Visible = False
            BTG_ManDome_lSPEED_CORE_LEADER_LEADER1().Visible = False
            BTG_ManDome_lSliderDome2().Visible = False
            BTG_ManDome_cboxCalibPotDome().Visible = False
            BTG_ManDome_lSliderDome3().Visible = False
            BTG_ManDome_lSliderDome1().Visible = False
            BTG_ManDome_lSPEED_CORE_LEADER_LEADER2().Visible = False
            BTG_ManDome_lSliderCover1().Visible = False
            BTG_ManDome_cboxCalibPotCover().Visible = False
            BTG_ManDome_lSliderCover2().Visible = False
            BTG_ManDome_lSPEED_CORE_LEADER_LEADER3().Visible = False
            ' Each of the pot-calibration accessors here, for both the dome and the cover, is
            ' hidden, as are their related labels lblCalibPotDome and lblCalibPotCover further
            ' down.
            BTG_ManDome_mCalibrateDomePot_12V().Visible = False
            BTG_ManDome_lPotDomePosNoSateSwitch().Visible = False
            BTG_ManDome_lPotDomePosSateSwitch().Visible = False
            BTG_ManDome_mCalibrateCoverPot_24V().Visible = False
            BTG_ManDome_lPotCoverPosNoSateSwitch().Visible = False
            BTG_ManDome_lPotCoverPosSateSwitch().Visible = False
            BTG_ManDome_lPopCalibrate_7xx_simboloDome().Visible = False
            BTG_ManDome_lPopCalibrate_7xx_simboloCover().Visible = False
            BTG_ManDome_lSPEED_CORE_LEADER_LEADER4().Visible = False
            BTG_ManDome_lSPEED_CORE_LEADER_LEADER5().Visible = False
            BTG_ManDome_lSPEED_CORE_LEADER_LEADER6().Visible = False
            BTG_ManDome_lMaxValueCalibTit3().Visible = False
            BTG_ManDome_lMaxValueCalibTit2().Visible = False
            BTG_ManDome_lMaxValueCalibTitFasle().Visible = False
            BTG_ManDome_lValVelCalTit().Visible = False
            BTG_ManDome_lMin20().Visible = False
            BTG_ManDome_lStasera1().Visible = False
            BTG_ManDome_Stowposition().Visible = False
            BTG_ManDome_Maintenanceposition().Visible = False
            BTG_ManDome_AutoCoverCalibration().Visible = False
            BTG_ManDome_AutoCoverCalibrationCR().Visible = False
            BTG_ManDome_lLimitSWCover().Visible = False
            BTG_ManDome_lLimitSWCoverRINO().Visible = False
            BTG_ManDome_mCovMotClosing().Visible = False
            BTG_ManDome_mCovMotOpening().Visible = False
            BTG_ManDome_lDeltaCoverOffset().Visible = False
            BTG_ManDome_lDomePosition().Visible = False
            BTG_ManDome_lCoverPosition().Visible = False
            BTG_ManDome_status().Visible = False
            BTG_ManDome_GIRAUFILFO().Visible = False
            BTG_ManDome_lTimeToForceCloseCover().Visible = False
            BTG_ManDome_mForceCloseDome().Visible = False
            BTG_ManDome_mForceCloseCover().Visible = False
            BTG_ManDome_lCoverSpeedSetting().Visible = False
            BTG_ManDome_lDomeSpeedSetting().Visible = False
            BTG_ManDome_ConvScheduler().Visible = False
            BTG_ManDome_ConvScheduler1().Visible = False
            ' The lbl- and lst-prefixed accessors from here on follow the same rule as the BTG_
            ' ones. Each one is hidden outright, and none of them is shown anywhere in this
            ' method, so in this mode their visibility is always False.
            lblWeatherDome().Visible = False
            lblHeartBeat().Visible = False
            lblPLCCloud().Visible = False
            lblPLCRain().Visible = False
            lblPLC().Visible = False
            lblEasyDome().Visible = False
            lblWithoutDevice().Visible = False
            lblLearnDome().Visible = False
            BTG_LabelTaratura201().Visible = False
            lblEnableLearnSensors().Visible = False
            BTG_LabelVal7().Visible = False
            lblAutoRestoreCalib().Visible = False
            lblSectorCalibrationAvailable().Visible = False
            BTG_ManDome_SOLIDWAVE_SYSTEM().Visible = False
            lblSkipNominalCalibration().Visible = False
            lblFlagCalib().Visible = False
            ' lstErrCalibDome and lstErrCalibCover are hidden alongside the labels around them, so
            ' neither list is visible in this layout.
            lstErrCalibDome().Visible = False
            BTG_LabelVal13().Visible = False
            BTG_LabelVal11().Visible = False
            lstErrCalibCover().Visible = False
            BTG_ManDome_FINDERSCOPE().Visible = False
            BTG_LabelVal24().Visible = False
            BTG_LabelTaratura151().Visible = False
            lblInfoSectorCalibration().Visible = False
            BTG_ManDome_mDomeLocked().Visible = False
            BTG_LabelVal22().Visible = False
            BTG_ManDome_PopupXMonitorDome1().Visible = False
            ' lblAutoRestoreCalib1 and lblSectorCalibrationAvailable1 get the same value as
            ' lblAutoRestoreCalib and lblSectorCalibrationAvailable earlier. Unlike the RINO
            ' pairs, both members of each of these numbered pairs are hidden.
            lblAutoRestoreCalib1().Visible = False
            lblSectorCalibrationAvailable1().Visible = False
            BTG_ManDome_CarouselSelection_ResAlarm().Visible = False
            BTG_LabelTaratura25().Visible = False
            BTG_ManDome_Power_button().Visible = False
            BTG_ManDome_mWindowCover().Visible = False
            BTG_ManDome_mPowerCover().Visible = False
            BTG_ManDome_Counter().Visible = False
            BTG_ManDome_Sonnenschutz().Visible = False
            BTG_ManDome_VR1().Visible = False
            BTG_ManDome_mAuxKnob().Visible = False
            BTG_ManDome_IMagaz().Visible = False
            BTG_ManDome_mEastDome().Visible = False
            BTG_ManDome_marcella().Visible = False
            BTG_ManDome_lGradiAzimuthVENTO().Visible = False
            BTG_ManDome_mVentoND().Visible = False
            BTG_ManDome_lVentoSpeed().Visible = False
            ' BTG_ManDome_barABSOLUTE_DOME_AZIMUTH is hidden here; its numbered copies with
            ' suffixes 1 and 2, and every BTG_ManDome_lAbs_Az label with them, are hidden further
            ' down too.
            BTG_ManDome_barABSOLUTE_DOME_AZIMUTH().Visible = False
            BTG_ManDome_lDomeAzI().Visible = False
            BTG_ManDome_lAz11().Visible = False
            BTG_ManDome_lAz21().Visible = False
            BTG_ManDome_lAz31().Visible = False
            BTG_ManDome_lAz41().Visible = False
            BTG_ManDome_mSecDome().Visible = False
            BTG_ManDome_mWestDome().Visible = False
            BTG_ManDome_lAz12().Visible = False
            BTG_ManDome_lAz22().Visible = False
            BTG_ManDome_lAz32().Visible = False
            BTG_ManDome_lAz42().Visible = False
            BTG_ManDome_AudibleAlarm().Visible = False
            lblDimensionsSinco().Visible = False
            lblSteadyFI().Visible = False
            lblDomeSpeed1().Visible = False
            lblOnTarget2().Visible = False
            BTG_ManDome_mCURRENT_FILTER_AZ_CONT_LEFT().Visible = False
            BTG_ManDome_mCURRENT_FILTER_AZ_CONT_RIGHT().Visible = False
            BTG_LabelVal321().Visible = False
            BTG_ManDome_lStatoCieloNUVOLE().Visible = False
            BTG_ManDome_lStatoCieloSERENO().Visible = False
            BTG_ManDome_lStatoCieloCOPERTO().Visible = False
            ' chkInvertWind180 is hidden along with the neighbouring BTG_ManDome_lStatoCielo and
            ' indexing-axis accessors.
            chkInvertWind180().Visible = False
            BTG_ManDome_lINDEXING_AXIS_CONTROL_MODULES_AZ().Visible = False
            BTG_ManDome_lNumber_Of_Bumps_To_Full_Loop().Visible = False
            BTG_ManDome_lSlope6().Visible = False
            BTG_ManDome_lSlope5().Visible = False
            BTG_ManDome_lSlope_Keys_for_alignment_full_loop2().Visible = False
            BTG_ManDome_lAbs_Az_Deg().Visible = False
            BTG_ManDome_lAbs_Az_D().Visible = False
            BTG_ManDome_lAbs_Az_M().Visible = False
            BTG_ManDome_lAbs_Az_S().Visible = False
            BTG_ManDome_barABSOLUTE_DOME_AZIMUTH1().Visible = False
            BTG_ManDome_lAbs_Az_Deg1().Visible = False
            BTG_ManDome_lAbs_Az_D1().Visible = False
            BTG_ManDome_lAbs_Az_M1().Visible = False
            BTG_ManDome_lAbs_Az_S1().Visible = False
            BTG_ManDome_barABSOLUTE_DOME_AZIMUTH2().Visible = False
            BTG_ManDome_lAbs_Az_Deg2().Visible = False
            BTG_ManDome_lAbs_Az_D2().Visible = False
            BTG_ManDome_lAbs_Az_M2().Visible = False
            BTG_ManDome_lAbs_Az_S2().Visible = False
            BTG_ManDome_lIs_Dome_Az_Aligned().Visible = False
            BTG_ManDome_lAlignment_Completed().Visible = False
            ' The two BTG_ManDome_lCONTROL_MODULE_INVALID_COMMAND accessors are hidden like their
            ' neighbours, so neither is visible after this method on a non-demo call.
            BTG_ManDome_lCONTROL_MODULE_INVALID_COMMAND1().Visible = False
            BTG_ManDome_lCONTROL_MODULE_INVALID_COMMAND2().Visible = False
            lblLearnSensors().Visible = False
            BTG_ManDome_lStouchPipeRestoreEl2().Visible = False
            lblWindowCoverPower().Visible = False
            lblWindowDomePower().Visible = False
            BTG_ManDome_lPARK1().Visible = False
            BTG_ManDome_lDome_Park_Position().Visible = False
            lblCalibPotDome().Visible = False
            lblCalibPotCover().Visible = False
            BTG_ManDome_lWAIT_4_DELAY().Visible = False
            BTG_ManDome_lCalibrateDomePot_4_5V().Visible = False
            BTG_ManDome_lCalibrateCoverPot_4_5V().Visible = False
            BTG_ManDome_lTriare_Button().Visible = False
            BTG_ManDome_lIs_Dome_Completed().Visible = False
            BTG_ManDome_lIs_Dome_Primary_Completed().Visible = False
            BTG_ManDome_cboxSun().Visible = False
            BTG_ManDome_lSlope().Visible = False
            BTG_ManDome_lSlope1().Visible = False
            BTG_ManDome_lSlope2().Visible = False
            BTG_ManDome_lSlope3().Visible = False
            BTG_ManDome_lSlope4().Visible = False
            BTG_ManDome_lDispariCalibrIniziatic().Visible = False
            BTG_ManDome_lBespokeComConfig().Visible = False
            ' This is the last assignment in the branch. Any line added after it still runs only
            ' on non-demo calls, and the last write to a property in this method is the value left
            ' in place when the method returns.
            BTG_ManDome_lDISMOUNT_Button().Visible = False
        End If
    End Sub

End Class
