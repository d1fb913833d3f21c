' Applies one fixed layout to the main window, deciding which controls are enabled and which are
' shown. ApplyFeatureVisibility first calls ResetFeatureStates, then enables four controls and
' gives each listed control's Visible property a literal True or False. There is no branching, so
' the assignments end in the same values on every call. Because the reset runs first, the literals
' here decide the final Enabled and Visible values of the controls they name. The method touches
' Windows Forms controls directly and does not marshal to another thread, so callers must run it
' on the thread that owns the form.
Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and reads no settings or device state. Each assignment below writes a
    ''' constant, so the end values of the properties named here are the same on every call. Any
    ''' control not named below keeps whatever Enabled and Visible values it already had, including
    ''' any that ResetFeatureStates set.
    ''' </summary>
    Private Sub ApplyFeatureVisibility()

        ' Runs before every assignment below. If it writes any of the same properties, the later
        ' literal assignments replace its values. Moving this call to the end of the method would
        ' let its values win instead of this layout.
        ResetFeatureStates()

        ' These four are the only controls whose Enabled property changes here. None of them has
        ' Visible set in this method, so each stays shown or hidden as it already was. In Windows
        ' Forms, an enabled control still cannot be used while it, or any parent, is hidden.
        cbHUband.Enabled = True
        cbAPE.Enabled = True
        rb1D.Enabled = True
        cbGuidingRMSGraph.Enabled = True

        ' Visible True takes effect on screen only if every parent container is also shown. While
        ' a parent is hidden, reading Visible back returns False even after True was assigned. To
        ' show a control for a given setup, change its literal here or override it after this
        ' method runs.
        tblGuidingRMSGraph.Visible = False
        PicMCPAtx.Visible = False
        btnFireflyConnection.Visible = False
        btnATIKConnect.Visible = False
        CheckBoxAtikCamCooler.Visible = False
        NumericCamSetPoint.Visible = False
        ' ButGetCurrentFilter is set visible, but ButtonFilter1 through ButtonFilter4 further down
        ' are all hidden. After this method runs, the current-filter button is the only one of
        ' those filter-named buttons on screen.
        ButGetCurrentFilter.Visible = True
        cbEtalon.Visible = False
        cbEtalonInit.Visible = False
        ' Among the rotator-named controls from here through ButRotHome, only label3, TbDestPos
        ' and ButRotHome end up visible. ButMoveRotator, the 90, 180 and minus-90 buttons, ButMove
        ' and rotator itself are all hidden.
        ButMoveRotator.Visible = False
        ' WeatherRefresh is hidden, while labTempC below stays visible.
        WeatherRefresh.Visible = False
        ButMove90R.Visible = False
        ButMove180R.Visible = False
        ButMoveM90R.Visible = False
        ButMove.Visible = False
        rotator.Visible = False
        label1.Visible = False
        label3.Visible = True
        TbDestPos.Visible = True
        labRotMechPos.Visible = False
        ButRotHome.Visible = True
        ' labTempC is the only one of these four reading labels left visible. Humidity, wind
        ' direction and wind speed labels are hidden.
        labTempC.Visible = True
        labHumid.Visible = False
        labWinddir.Visible = False
        labWindspeed.Visible = False
        ButtonGuidePulse.Visible = False
        ' Every control from DomeOperations down to ButtonDomeClose is hidden, including
        ' ButtonDomeABORT and ButtonDomeShutdown. While this layout holds, the user cannot click
        ' any of them. Hiding a control does not stop code from calling the same handlers
        ' directly.
        DomeOperations.Visible = False
        LabDomeAz.Visible = False
        ButtonSyncDome.Visible = False
        ButGotoOSServoOff.Visible = False
        ButGotoOSServoOn.Visible = False
        ButGoToOSHome.Visible = False
        ProgressBarDomeRot.Visible = False
        Tblrelpos.Visible = False
        LabGoToDestAz.Visible = False
        ButtonGoToDestAz.Visible = False
        LabGoToRelAz.Visible = False
        ButtonGoToRelAz.Visible = False
        ButtonGoHome.Visible = False
        ButtonDomeShutdown.Visible = False
        ButtonDomeABORT.Visible = False
        ButtonDomeOpen.Visible = False
        ButtonDomeClose.Visible = False

        ' The whole run-on-time group through CheckBoxRonTimeSetTime is hidden. Hiding a check box
        ' leaves its Checked value unchanged, so code that reads CheckBoxRonTimeSetTime still sees
        ' its last value.
        ButtonStartRunOnTime.Visible = False
        TxtRonTimeTime.Visible = False
        LabRonTimeTime.Visible = False
        ButtonStandBy.Visible = False
        ButtonStartRunOnTimeWith.Visible = False
        TblRunOnTimeCurrent.Visible = False
        Lab1CurrentTime.Visible = False
        TblRonTimeNext.Visible = False
        LabRonTimeNext.Visible = False
        TxtRonTimeNextTime.Visible = False
        CheckBoxRonTimeSetTime.Visible = False
        ' All four numbered filter buttons are hidden; see ButGetCurrentFilter above, which stays
        ' shown.
        ButtonFilter1.Visible = False
        ButtonFilter2.Visible = False
        ButtonFilter3.Visible = False
        ButtonFilter4.Visible = False
        ' The rotator angle, sync, position, init, connect, disconnect and park controls are
        ' hidden. Of the rotator group, only ButRotHome and TbDestPos, set earlier, remain on
        ' screen.
        ButGetRotAngle.Visible = False
        ButSyncRot.Visible = False
        ButGetCurrentPos.Visible = False
        ButRotInit.Visible = False
        btnRotorConnection2.Visible = False
        btnRotorDisconnection.Visible = False
        rotatorParkButton.Visible = False
        ' autoFocusObj, AutoFocusRadioButtonObjTemp and TextBoxFocusReport stay visible, while
        ' LabFocusReport is hidden. The report text box therefore shows without that label next to
        ' it.
        autoFocusObj.Visible = True
        AutoFocusRadioButtonObjTemp.Visible = True
        LabFocusReport.Visible = False
        TextBoxFocusReport.Visible = True
        ' Tbclogfile is shown, but TBCLogfilelastline is hidden.
        Tbclogfile.Visible = True
        TBCLogfilelastline.Visible = False
        ' From pherror through TextBoxLastHFRTime, every control is hidden. This covers the pixel
        ' scale, grab and file-display buttons, mouse position fields, focus temperature fields,
        ' cloud state and HFR fields. CheckBoxShowMousePos and CheckBoxDrawTargetSelector keep
        ' their Checked values while out of view.
        pherror.Visible = False
        LabelPIxScale.Visible = False
        TextBoxPixScale.Visible = False
        tblLastGrabError.Visible = False
        NumericUpDown1.Visible = False
        BtnGrab1X.Visible = False
        ButDispImgFromFile.Visible = False
        CheckBoxShowMousePos.Visible = False
        TextBoxMouseX.Visible = False
        TextBoxMouseY.Visible = False
        lblPIXX.Visible = False
        lblPixY.Visible = False
        CheckBoxDrawTargetSelector.Visible = False
        TbFocusTemp.Visible = False
        TbFocusTempSlope.Visible = False
        TextBoxPreviousFocus.Visible = False
        TblCloudState.Visible = False
        TextBoxCloudStateDescription.Visible = False
        TextBoxCCLastFileName.Visible = False
        TblLastHFRVal.Visible = False
        lblLastHFRTime.Visible = False
        TextBoxCCLastHFRVal.Visible = False
        TextBoxLastHFRTime.Visible = False
        ' Both debug check boxes are hidden. Their Checked state is not cleared by this, so any
        ' debug behavior tied to them keeps its current setting.
        chkSpecialDEBUGLOG.Visible = False
        CheckBoxDebugControl.Visible = False
        ' The cb group from cbBaseProp through cbLogsCopiesFoldersHandling is hidden.
        cbBaseProp.Visible = False
        cbTimeControl.Visible = False
        cbPowerControl.Visible = False
        cbCameraMonitoring.Visible = False
        cbFocusMonitoring.Visible = False
        cbLogsCopiesFoldersHandling.Visible = False
        ' The abort-slew, rotator-sync and FIT keyword buttons are hidden.
        btnAbortSlewRot.Visible = False
        ButMoveRotatorSync.Visible = False
        btnReadFitKeywords.Visible = False
        ' These five, together with LabelExposureStarted, are the only True values between
        ' ButRotHome and the log section. LabelTitleExpStarted is hidden, so LabelExposureStarted
        ' shows without that title label.
        btnRectangularBorderToResizeImage.Visible = True
        chkEnableRectangularAutomaticCentering.Visible = True
        LabelSlewExposureRemaining.Visible = True
        LabelExposureStarted.Visible = True
        LabelTitleExpStarted.Visible = False
        LabelFocusStatus.Visible = False
        LabelGuiderStatus.Visible = False
        ' The automatic flat timing box and every cb check box from cbGuideControl to
        ' cbShowBlinkAndSubframed are hidden. Their Checked values stay as they were.
        chkEnableAutomaticFlatTiming.Visible = False
        cbGuideControl.Visible = False
        cbAutoFocus.Visible = False
        cbImageProcess.Visible = False
        cbLastExposure.Visible = False
        cbSendImageMail.Visible = False
        cbShowBlinkAndSubframed.Visible = False
        ' All four temperature text boxes and all four tblPowerGUID fields are hidden.
        tbOTAtemp.Visible = False
        tbCamTempAmb.Visible = False
        TbMotorTemp.Visible = False
        tbImagingTemp.Visible = False
        tblPowerGUID1.Visible = False
        tblPowerGUID2.Visible = False
        tblPowerGUID3.Visible = False
        tblPowerGUID4.Visible = False
        ' All ten pnlSwap controls are hidden. If any of them is a container, every control inside
        ' it is hidden with it, whatever that child's own Visible value is.
        pnlSwapAutoFlat.Visible = False
        pnlSwapParkAndAlignDB.Visible = False
        pnlSwapCoolMinusCritical.Visible = False
        pnlSwapCoolMinusSevere.Visible = False
        pnlSwapCoolMinusWarmup.Visible = False
        pnlSwapCoolMinusElevation.Visible = False
        pnlSwapPauseAutomatic.Visible = False
        pnlSwapMeridianFlip.Visible = False
        pnlSwapUsePlateSolving.Visible = False
        pnlSwapCobrasToOtaT.Visible = False
        ' All of the My-camera controls are hidden, including the connect, disconnect, refresh and
        ' grab buttons and ImgArrayMyCam.
        tblMyAscomCamProps.Visible = False
        tbStatusMyCamera.Visible = False
        ButMyConnCamera.Visible = False
        ButMyDisconn.Visible = False
        ButMyRefresh.Visible = False
        ButGrab1XMyCam.Visible = False
        ImgArrayMyCam.Visible = False
        ' All eight DomeFollowSwap labels and fields are hidden.
        lblDomeFollowSwapAz.Visible = False
        lblDomeFollowSwapEle.Visible = False
        tblDomeFollowSwapOTAMax.Visible = False
        tblDomeFollowSwapOTAMin.Visible = False
        tblDomeFollowSwapOTAPos.Visible = False
        tblDomeFollowSwapCamPos.Visible = False
        tblDomeFollowSwapCamMax.Visible = False
        tblDomeFollowSwapCamMin.Visible = False
        ' The PHD status, guide wizard, guide restart and tblTemprXMAS controls are hidden, along
        ' with pier side and meridian flip state.
        cbPhdStatusValue.Visible = False
        btnAutoGuideSensorWizard.Visible = False
        lblGuideRestartError.Visible = False
        btnRestartPHD.Visible = False
        tblTemprXMAS.Visible = False
        chkTemprXMAS.Visible = False
        lvTemprXMAS.Visible = False
        btnTemprXMAS.Visible = False
        cbPierSide.Visible = False
        cbIsMeridianFlip.Visible = False
        ' The focus-done and bail-out yes/no buttons and the meridian time fields are hidden.
        btnFocusDone1.Visible = False
        btnFocusDone2.Visible = False
        btnNewFocusBailOutNo.Visible = False
        btnNewFocusBailOutYes.Visible = False
        lblMountLastMeridian.Visible = False
        txtTimeLeftMeridian.Visible = False
        ' From here most logs appear as a set of a dump button, a chk check box and a lbl label,
        ' all given the same value. Keep each set in step when changing one. Hiding a chk box
        ' leaves its Checked value as it was.
        btnTempTempsLogDump.Visible = False
        chkTempTempsLog.Visible = False
        lblTempTempsLog.Visible = False
        ' The power group has four controls instead of three: btnPowerTempsheet is hidden together
        ' with its dump, check box and label.
        btnPowerTempsheet.Visible = False
        btnPowerTempsDump.Visible = False
        chkPowerTempsLog.Visible = False
        lblPowerTempsLog.Visible = False
        btnPowerTempsSummaryDump.Visible = False
        chkPowerTempsSummaryLog.Visible = False
        lblPowerTempsSummaryLog.Visible = False
        btnAvgTempControlLogDump.Visible = False
        chkAvgTempControlLog.Visible = False
        lblAvgTempControlLog.Visible = False
        btnCurrentTempControlLogDump.Visible = False
        chkCurrentTempControlLog.Visible = False
        lblCurrentTempControlLog.Visible = False
        btnHumidityTempsLogDump.Visible = False
        chkHumidityTempsLog.Visible = False
        lblHumidityTempsLog.Visible = False
        btnImagingTempsLogDump.Visible = False
        chkImagingTempsLog.Visible = False
        lblImagingTempsLog.Visible = False
        btnMoonMotorTempsLogDump.Visible = False
        chkMoonMotorTempsLog.Visible = False
        lblMoonMotorTempsLog.Visible = False
        ' The sky, CCD temps and OTA temps sets, plus the two video logger controls below, are the
        ' only log groups in this stretch set visible. Everything between here and the grid
        ' buttons is hidden.
        btnSkyLogDump.Visible = True
        chkSkyLog.Visible = True
        lblSkyLog.Visible = True
        btnCCDTempsDump.Visible = True
        chkCCDTempsLog.Visible = True
        lblCCDTempsLog.Visible = True
        btnOTATempsLogDump.Visible = True
        chkOTATempsLog.Visible = True
        lblOTATempsLog.Visible = True
        tblVideoLogger.Visible = True
        btnVideoLoggerDump.Visible = True
        ' History, dome-follow, custom report, plate solve, APE, event logger, run-on-time
        ' history, rotator move and equipment connection controls are all hidden.
        tblHistoryNIA.Visible = False
        btnHistoryNIADump.Visible = False
        chkSaveDomeFollow.Visible = False
        btnDomeFollowDump.Visible = False
        btnMyCustomReportDump.Visible = False
        btnPlateSolveAndCenterDump.Visible = False
        btnGuideAPEDump.Visible = False
        btnFocusAPEDump.Visible = False
        btnMeridianFlipApeDump.Visible = False
        tblEventLogger.Visible = False
        btnEventLoggerDump.Visible = False
        tblRunOnTimeHistory.Visible = False
        btnRunOnTimeHistoryDump.Visible = False
        chkSaveRotatorMove.Visible = False
        btnRotatorMoveDump.Visible = False
        btnEquipConnectionLogDump.Visible = False
        chkEquipConnectionLog.Visible = False
        lblEquipConnectionLog.Visible = False
        ' The time-lapse, both PHD2 sets and the photometry set are hidden.
        btnTimeLapseCycles.Visible = False
        chkTimeLapse.Visible = False
        lblTimeLapse.Visible = False
        btnPHD2_GuiderDump.Visible = False
        chkPHD2_GuiderLog.Visible = False
        lblPHD2_GuiderLog.Visible = False
        btnPHD2_GuideResultsDump.Visible = False
        chkPHD2_GuideResultsLog.Visible = False
        lblPHD2_GuideResultsLog.Visible = False
        btnPhotometryDump.Visible = False
        chkPhotometryLog.Visible = False
        lblPhotometryLog.Visible = False
        ' All seven dome controller log sets, from control through cooldowns, are hidden.
        btnDomeControllerControlDump.Visible = False
        chkDomeControllerControlLog.Visible = False
        lblDomeControllerControlLog.Visible = False
        btnDomeControllerExposuresDump.Visible = False
        chkDomeControllerExposuresLog.Visible = False
        lblDomeControllerExposuresLog.Visible = False
        btnDomeControllerRepositionsDump.Visible = False
        chkDomeControllerRepositionsLog.Visible = False
        lblDomeControllerRepositionsLog.Visible = False
        btnDomeControllerStepBackDump.Visible = False
        chkDomeControllerStepBackLog.Visible = False
        lblDomeControllerStepBackLog.Visible = False
        btnDomeControllerCorrectionsDump.Visible = False
        chkDomeControllerCorrectionsLog.Visible = False
        lblDomeControllerCorrectionsLog.Visible = False
        btnDomeControllerWarmupsDump.Visible = False
        chkDomeControllerWarmupsLog.Visible = False
        lblDomeControllerWarmupsLog.Visible = False
        btnDomeControllerCooldownsDump.Visible = False
        chkDomeControllerCooldownsLog.Visible = False
        lblDomeControllerCooldownsLog.Visible = False
        btnBeersClinkersEarningsDump.Visible = False
        chkBeersClinkersEarningsLog.Visible = False
        lblBeersClinkersEarningsLog.Visible = False
        ' In the three IPCS rows, the check boxes are spelled IPSC while the buttons and labels
        ' use IPCS. A search for one spelling finds only part of each row.
        btnIPCS_CommunicationsDump.Visible = False
        chkIPSC_CommunicationsLog.Visible = False
        lblIPCS_CommunicationsLog.Visible = False
        btnIPCS_CommSeverityDump.Visible = False
        chkIPSC_CommSeverityLog.Visible = False
        lblIPCS_CommSeverityLog.Visible = False
        btnIPCS_SheetsViewerLogDump.Visible = False
        chkIPSC_SheetsViewerLog.Visible = False
        lblIPCS_SheetsViewerLog.Visible = False
        ' The planetarium, Voyager busy and dome weather set/clear buttons are hidden.
        btnLoadPlanetariumImage.Visible = False
        btnRestartPlanetarium.Visible = False
        btnPlanetariumConnect.Visible = False
        btnPlanetariumDisconnect.Visible = False
        chkPlanetariumRestartNightly.Visible = False
        btnVoyagerIsBusySet.Visible = False
        btnVoyagerIsBusyClear.Visible = False
        btnDomeHasWeatherSet.Visible = False
        btnDomeHasWeatherClear.Visible = False
        ' The six AltAz and RaDec grid buttons are shown. The alignment model and IN_SYNC_OUT_SYNC
        ' load buttons are hidden.
        btnGridAltAzLoad.Visible = True
        btnGridAltAzClean.Visible = True
        btnGridAltAzHighLight.Visible = True
        btnGridRaDecLoad.Visible = True
        btnGridRaDecClean.Visible = True
        btnGridRaDecHighLight.Visible = True
        btnGridAlignmentModelLoad.Visible = False
        btnGridIN_SYNC_OUT_SYNCLoad.Visible = False
        ' The safety logger, centering, OTA calibration and all four offline calibration logs are
        ' hidden.
        tblOpenCoverSafetySwitchLogger.Visible = False
        btnOpenCoverSafetySwitchLoggerDump.Visible = False
        tblDomeSafetyInterfaceLogger.Visible = False
        btnDomeSafetyInterfaceLoggerDump.Visible = False
        tblDomeSafetyInterfaceVerbose.Visible = False
        btnDomeSafetyInterfaceVerboseDump.Visible = False
        btnNewFocusBailoutAnalyze.Visible = False
        tblCenteringImageOffCenterLog.Visible = False
        btnCenteringImageOffCenterLogDump.Visible = False
        tblCalibrateOTALog.Visible = False
        btnCalibrateOTALogDump.Visible = False
        tblOfflineCalibrationQueueLog.Visible = False
        btnOfflineCalibrationQueueLogDump.Visible = False
        tblOfflineCalibrationProcessLog.Visible = False
        btnOfflineCalibrationProcessLogDump.Visible = False
        tblOfflineCalibrationAPELog.Visible = False
        btnOfflineCalibrationAPELogDump.Visible = False
        tblOfflineCalibrationXMLLog.Visible = False
        btnOfflineCalibrationXMLLogDump.Visible = False

        ' The etalon history and control logs are hidden, as are cbEtalon and cbEtalonInit
        ' earlier.
        tblEtalonHistoryLog.Visible = False
        btnEtalonHistoryLogDump.Visible = False
        tblEtalonControlLog.Visible = False
        btnEtalonControlLogDump.Visible = False

        ' The charge control controls are hidden, but both PBFB logs and their dump buttons are
        ' shown.
        tblChargeControlLog.Visible = False
        btnChargeOffControlLog.Visible = False
        btnChargeOnControlLog.Visible = False
        tblPBFBCurrentLog.Visible = True
        btnPBFBCurrentLogDump.Visible = True
        tblPBFBStatusLog.Visible = True
        btnPBFBStatusLogDump.Visible = True

        ' tblSharpnessAnalysisThread is shown while its label lblSharpnessAnalysisThread is
        ' hidden.
        tblSharpnessAnalysisThread.Visible = True
        lblSharpnessAnalysisThread.Visible = False

        ' The circle fit and Web3 history logs are hidden.
        tblCircleFitAnalysisThread.Visible = False
        btnCircleFitAnalysisThreadDump.Visible = False

        tblWeb3HistoryLogger.Visible = False
        btnWeb3HistoryDump.Visible = False
        ' Each thread log here is a set of four controls: tbl, btn, chk and lbl. All four sets,
        ' HOIP, JASMIN, Bootes and NINA, are hidden.
        tblTempHOIP_Log.Visible = False
        btnTempHOIP_Threadlog.Visible = False
        chkTempHOIP_Threadlog.Visible = False
        lblTempHOIP_Threadlog.Visible = False
        tblTempJasmin_Log.Visible = False
        btnTempJASMIN_Threadlog.Visible = False
        chkTempJASMIN_Threadlog.Visible = False
        lblTempJASMIN_Threadlog.Visible = False

        tblTempBootes_Log.Visible = False
        btnTempBootes_Threadlog.Visible = False
        chkTempBootes_Threadlog.Visible = False
        lblTempBootes_Threadlog.Visible = False
        tblTempNINA_Log.Visible = False
        btnTempNINA_Threadlog.Visible = False
        chkTempNINA_Threadlog.Visible = False
        lblTempNINA_Threadlog.Visible = False

        ' Every conditional and timed restart button, along with tblTelescopeRestartError, is
        ' hidden.
        tblTelescopeRestartError.Visible = False
        btnBT930ResetAfter11Hours.Visible = False
        btnRotatorRestartAfter45Minutes100TimesAbort.Visible = False
        btnDropDawn.Visible = False
        btnConditionalRestartAfterTimeVoyagerXIWD.Visible = False
        btnConditionalRestartAfterTimeVoyagerXPWR.Visible = False
        btnConditionalRestartAfterTimeFocusMax.Visible = False
        btnConditionalRestartAfterTimeFocusStepClipsMote.Visible = False

        ' Every StarLock control, through btnStarLockIterateCalc and tblSaveAutoSaveIterate, is
        ' hidden. This includes park, unpark and slew to current coordinates.
        btnStarLock.Visible = False
        btnStarLockError.Visible = False
        btnLockRadioBtnSyncLost.Visible = False
        btnLockRadioBtnResetCount.Visible = False
        btnStarSyncError.Visible = False
        btnStarNOTSync.Visible = False
        btnStarUnPark.Visible = False
        btnStarPark.Visible = False
        btnSlewCurrentCoords.Visible = False
        tblSlewCurrentCoords.Visible = False
        tbStarLockDetails.Visible = False
        btnStarLockScan.Visible = False
        btnStarLockBlind.Visible = False
        txtStarLockValue.Visible = False
        btnStarLockDotReset.Visible = False
        btnStarLockFixDot.Visible = False
        btnStarLockResume.Visible = False
        btnStarLockGetAltAz.Visible = False
        txtStarLockAltAz.Visible = False
        TxtStarLockAzimuth.Visible = False
        btnStarLockStore.Visible = False
        btnStarLockIterateCalc.Visible = False
        tblSaveAutoSaveIterate.Visible = False
        ' The rotator APE failure count, refraction and matrix buttons are hidden.
        labRotApeCountsFail.Visible = False
        txtRotApeCountsFail.Visible = False
        btnEnableRefractionCorrection.Visible = False
        btnDisableRefractionCorrection.Visible = False
        btnViewRefractionTable.Visible = False
        btnExecuteRefractionTable.Visible = False

        btnMatrixCalc.Visible = False
        btnMatrixSend.Visible = False

        ' Every assignment from here to the end of the method writes False. None of the sets
        ' covering filter wheel, camera cooler, mount, guiding, focus, rotator, dome, weather,
        ' power, imaging and safety logs appears in this layout.
        btnFilterWheelMoveLogDump.Visible = False
        chkFilterWheelMoveLog.Visible = False
        lblFilterWheelMoveLog.Visible = False
        btnCameraCoolerLogDump.Visible = False
        chkCameraCoolerLog.Visible = False
        lblCameraCoolerLog.Visible = False
        btnMountSlewLogDump.Visible = False
        chkMountSlewLog.Visible = False
        lblMountSlewLog.Visible = False
        btnMountParkLogDump.Visible = False
        chkMountParkLog.Visible = False
        lblMountParkLog.Visible = False
        btnMountTrackingLogDump.Visible = False
        chkMountTrackingLog.Visible = False
        lblMountTrackingLog.Visible = False
        btnGuideCalibrationLogDump.Visible = False
        chkGuideCalibrationLog.Visible = False
        lblGuideCalibrationLog.Visible = False
        btnGuideDitherLogDump.Visible = False
        chkGuideDitherLog.Visible = False
        lblGuideDitherLog.Visible = False
        btnFocusTemperatureLogDump.Visible = False
        chkFocusTemperatureLog.Visible = False
        lblFocusTemperatureLog.Visible = False
        btnFocusBacklashLogDump.Visible = False
        chkFocusBacklashLog.Visible = False
        lblFocusBacklashLog.Visible = False
        btnRotatorSyncLogDump.Visible = False
        chkRotatorSyncLog.Visible = False
        lblRotatorSyncLog.Visible = False
        btnDomeSyncLogDump.Visible = False
        chkDomeSyncLog.Visible = False
        lblDomeSyncLog.Visible = False
        ' The dome shutter, weather safety, cloud, rain and wind sensor log sets are hidden. Their
        ' chk boxes still hold their Checked values.
        btnDomeShutterLogDump.Visible = False
        chkDomeShutterLog.Visible = False
        lblDomeShutterLog.Visible = False
        btnWeatherSafetyLogDump.Visible = False
        chkWeatherSafetyLog.Visible = False
        lblWeatherSafetyLog.Visible = False
        btnCloudSensorLogDump.Visible = False
        chkCloudSensorLog.Visible = False
        lblCloudSensorLog.Visible = False
        btnRainSensorLogDump.Visible = False
        chkRainSensorLog.Visible = False
        lblRainSensorLog.Visible = False
        btnWindSensorLogDump.Visible = False
        chkWindSensorLog.Visible = False
        lblWindSensorLog.Visible = False
        ' The power switch, UPS, flat panel, dark library and blind plate solve sets are hidden.
        btnPowerSwitchLogDump.Visible = False
        chkPowerSwitchLog.Visible = False
        lblPowerSwitchLog.Visible = False
        btnUpsStatusLogDump.Visible = False
        chkUpsStatusLog.Visible = False
        lblUpsStatusLog.Visible = False
        btnFlatPanelLogDump.Visible = False
        chkFlatPanelLog.Visible = False
        lblFlatPanelLog.Visible = False
        btnDarkLibraryLogDump.Visible = False
        chkDarkLibraryLog.Visible = False
        lblDarkLibraryLog.Visible = False
        btnPlateSolveBlindLogDump.Visible = False
        chkPlateSolveBlindLog.Visible = False
        lblPlateSolveBlindLog.Visible = False
        ' The sequence queue, target scheduler, image download, FITS header and disk space sets
        ' are hidden.
        btnSequenceQueueLogDump.Visible = False
        chkSequenceQueueLog.Visible = False
        lblSequenceQueueLog.Visible = False
        btnTargetSchedulerLogDump.Visible = False
        chkTargetSchedulerLog.Visible = False
        lblTargetSchedulerLog.Visible = False
        btnImageDownloadLogDump.Visible = False
        chkImageDownloadLog.Visible = False
        lblImageDownloadLog.Visible = False
        btnFitsHeaderLogDump.Visible = False
        chkFitsHeaderLog.Visible = False
        lblFitsHeaderLog.Visible = False
        btnDiskSpaceLogDump.Visible = False
        chkDiskSpaceLog.Visible = False
        lblDiskSpaceLog.Visible = False
        ' The roof, cover, dew heater and emergency stop sets close the method. Since nothing
        ' after them changes a value, the layout is final once this set is hidden.
        btnObservatoryRoofLogDump.Visible = False
        chkObservatoryRoofLog.Visible = False
        lblObservatoryRoofLog.Visible = False
        btnTelescopeCoverLogDump.Visible = False
        chkTelescopeCoverLog.Visible = False
        lblTelescopeCoverLog.Visible = False
        btnHeaterDewLogDump.Visible = False
        chkHeaterDewLog.Visible = False
        lblHeaterDewLog.Visible = False
        btnEmergencyStopLogDump.Visible = False
        chkEmergencyStopLog.Visible = False
        lblEmergencyStopLog.Visible = False

    End Sub
End Class
