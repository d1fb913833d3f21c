' Puts MainForm's controls into a fixed starting layout. It first calls ResetControlStates, then
' writes Enabled or Visible on a long run of named controls, so for each control named here the
' value written afterwards is the one left in place. Four controls are enabled, and a small set is
' made visible: the azimuth coordinate button, the equatorial setup button, several start, load
' and save buttons and a few configuration buttons. Everything else listed is hidden, including
' btnOption001 through btnOption354. The routine touches WinForms controls directly with no
' Invoke, so it must run on the thread that created the form.
Partial Public NotInheritable Class MainForm
    Inherits Form

    ''' <summary>
    ''' Sets a baseline rather than toggling. Each assignment writes a literal True or False, and
    ''' nothing is read from the current state or from any setting. Calling it again after the user
    ''' has revealed some of these controls hides them again, giving the same layout for the named
    ''' controls whatever was showing before.
    ''' </summary>
    Private Sub ApplyDefaultControlVisibility()
        ' Runs before every assignment below. If this call also sets Enabled or Visible on a
        ' control named in this routine, the value written later here is the one that remains.
        ' Moving the call to the end would let its values override the layout chosen below.
        ResetControlStates()

        '
        'System Settings Window Info Button Object
        '
        Me.infoSettings.Enabled = True

        '
        'System Settings Command Button Object
        '
        Me.cmdSettings.Enabled = True

        '
        'Advanced Setup Command Button Object
        '
        Me.btnAdvancedSetup.Enabled = True

        '
        'Info System Command Button Object
        '
        Me.btnInfoSetup.Enabled = True

        ' Of btnAzimuthCoordinateSystem, btnLatLongCoordinateSystem and
        ' btnEquatorialCoordinateSystem, only the first starts visible. Setting Visible to True
        ' records the wish, but in WinForms the control actually shows only while every parent
        ' container is visible too, so a hidden panel or tab page still keeps it out of sight.
        Me.btnAzimuthCoordinateSystem.Visible = True
        Me.btnLatLongCoordinateSystem.Visible = False
        Me.btnEquatorialCoordinateSystem.Visible = False
        ' The Saturn, Jupiter, Sun and Moon center buttons are hidden as a group. No line in this
        ' routine shows any of them, so they appear only if other code later sets Visible to True.
        Me.btnSetSaturnCenter.Visible = False
        Me.btnSetJupiterCenter.Visible = False
        Me.btnSetSunCenter.Visible = False
        Me.btnSetMoonCenter.Visible = False
        Me.btnDefaultSetup.Visible = False
        Me.btnBackToEquatorialCoordinateSystem.Visible = False
        Me.btnZeroAltAndAzim.Visible = False
        Me.btnPlusModeCorrectionCelestialCoordinate.Visible = False
        ' Hiding does not change Enabled, and this routine never sets Enabled to False. Each
        ' hidden control keeps whatever Enabled value it already had, so code that later only sets
        ' Visible to True brings it back in that same enabled or disabled state.
        Me.StartOptimizeTaskButton.Visible = False
        Me.btnSetLandingPosition.Visible = False
        Me.btnVirtualControlPanel.Visible = False
        ' Stays visible while btnEquatorialCoordinateSystem above is hidden. The two are set
        ' independently, so changing one of them here has no effect on the other.
        Me.btnEquatorialCoordinateSystemSetup.Visible = True
        ' Both roof buttons are hidden together, so neither roof action is offered in this
        ' starting layout.
        Me.btnRoofOnObservatory.Visible = False
        Me.btnRoofPartOpenObservatory.Visible = False
        Me.buttonCalibrazioneMirino.Visible = True
        ' Start is shown and the matching stop button on the next line is hidden, so only one of
        ' the pair appears at startup. The same start-shown, stop-hidden split is applied to
        ' btnStartImagingSequence and btnStopImagingSequence.
        Me.btnStartOfficioObsTask.Visible = True
        Me.btnStopOfficioObsTask.Visible = False
        Me.btnLoadOfficio.Visible = True
        Me.btnSaveOfficio.Visible = True

        ' The edit and add-row buttons for the Officio task job are hidden while its load and save
        ' buttons above stay visible. At startup the job can be loaded or saved, but these two
        ' editing buttons are not offered.
        Me.btnEditOfficioTaskJob.Visible = False
        Me.btnAddRowOfficioTaskJob.Visible = False
        ' The guider group is hidden as a whole: calibration, channel, target, maximum calibration
        ' and guider profile buttons all start out of sight.
        Me.btnCalibrationGuider.Visible = False
        Me.btnSetCurrentGuiderChannel.Visible = False
        Me.buttonSaveCurrentGuiderTarget.Visible = False
        Me.buttonGetCurrentGuiderTarget.Visible = False
        Me.btnSaveMaxCalibrationGuiding.Visible = False
        Me.btnLoadAllGuiderProfile.Visible = False
        Me.btnSaveAllGuiderProfile.Visible = False
        ' The all-profile load and save buttons are hidden, although the load and save buttons for
        ' Officio, sequence and CCD option further down are shown.
        Me.btnLoadAllProfile.Visible = False
        Me.btnSaveAllProfile.Visible = False
        Me.btnSetCenterOpenButton.Visible = False
        Me.btnPositionParkPTFW.Visible = False
        Me.btnPositionZeroPTFW.Visible = False
        Me.btnSetImageProcessingSetupParameterDefault.Visible = False
        Me.btnShowSourcesInfo.Visible = False
        Me.btnPtfwServerFire.Visible = False
        ' btnStarMap, btnHideStarMap and btnStopStarMap are all hidden, so none of the star-map
        ' buttons can be reached until other code shows one.
        Me.btnStarMap.Visible = False
        Me.btnHideStarMap.Visible = False
        ' cmdExit is hidden as well. Among the controls named in this routine, no exit button is
        ' shown in the starting layout.
        Me.cmdExit.Visible = False
        Me.btnStopStarMap.Visible = False
        Me.btnCalibrationRotator.Visible = False
        Me.btnCalibrationSlider.Visible = False
        ' Each of these plate-solving and position buttons has a counterpart ending in Open
        ' further down, and both sets are hidden. They are assigned separately, so showing one
        ' member of a pair does not show the other.
        Me.buttonGoPlateSolvingWide.Visible = False
        Me.buttonGoPlateSolvingNarrow.Visible = False
        Me.buttonGoPlateSolvingFromFitsFile.Visible = False
        Me.buttonSetSinglePos1.Visible = False
        Me.buttonSetSinglePos2.Visible = False
        Me.buttonSetMiddlePoints.Visible = False
        Me.buttonSetFarPoints.Visible = False
        Me.buttonResetTheSky.Visible = False
        Me.btnGoPlateSolvingFromFitsFileOpen.Visible = False
        Me.btnSetSinglePos1Open.Visible = False
        Me.btnSetSinglePos2Open.Visible = False
        Me.btnSetMiddlePointsOpen.Visible = False
        Me.btnSetFarPointsOpen.Visible = False
        Me.btnResetTheSkyOpen.Visible = False
        Me.btnSmartPointerStar.Visible = False
        Me.btnSmartPointerUnknown.Visible = False
        Me.btnPtfwCalibratePosition.Visible = False
        Me.btnPtfwProfilerFire.Visible = False
        Me.btnPtfwCalibrationFire.Visible = False
        Me.btnPtfwFilterPosition.Visible = False
        ' The CCD image, calibration, info, text-file and star-finding buttons are hidden together
        ' with the quick-look controls that follow.
        Me.btnCcdshowimage.Visible = False
        Me.btnCcdsaveimage.Visible = False
        Me.btnMasterFlat.Visible = False
        Me.buttonMasterBias.Visible = False
        Me.btnCcdcalibrate.Visible = False
        Me.btnCcdinfo.Visible = False
        Me.btnCcdsavetextfile.Visible = False
        Me.btnCcdsavetextspotfile.Visible = False
        Me.btQuickLookImage.Visible = False
        Me.btnQuickLookExif.Visible = False
        ' chkQuickLook is a check box, so hiding it leaves its Checked value unchanged. Code that
        ' reads that value still sees it while the box is out of sight.
        Me.chkQuickLook.Visible = False
        Me.btnCcdfindstar.Visible = False
        Me.btnCcdgetfwmh.Visible = False
        ' Hiding the combo box does not clear its items or its current selection. A later call
        ' that shows it again presents the same choice the user last made.
        Me.cmbMastersName.Visible = False
        Me.btnStartAberration.Visible = False
        Me.btnShowAberration.Visible = False
        Me.btnSequenceFunction.Visible = False
        ' Hidden while btnStartImagingSequence is shown further down, matching the start/stop
        ' split used for the Officio task buttons.
        Me.btnStopImagingSequence.Visible = False
        ' btnOption001 through btnOption110 are hidden one by one. The numbering continues with
        ' btnOption111 through btnOption354 after a mixed group of named controls. An option
        ' button added to neither run keeps whatever Visible value it was given elsewhere, for
        ' example in the designer.
        Me.btnOption001.Visible = False
        Me.btnOption002.Visible = False
        Me.btnOption003.Visible = False
        Me.btnOption004.Visible = False
        Me.btnOption005.Visible = False
        Me.btnOption006.Visible = False
        Me.btnOption007.Visible = False
        Me.btnOption008.Visible = False
        Me.btnOption009.Visible = False
        Me.btnOption010.Visible = False
        Me.btnOption011.Visible = False
        Me.btnOption012.Visible = False
        Me.btnOption013.Visible = False
        Me.btnOption014.Visible = False
        Me.btnOption015.Visible = False
        Me.btnOption016.Visible = False
        Me.btnOption017.Visible = False
        Me.btnOption018.Visible = False
        Me.btnOption019.Visible = False
        Me.btnOption020.Visible = False
        Me.btnOption021.Visible = False
        Me.btnOption022.Visible = False
        Me.btnOption023.Visible = False
        Me.btnOption024.Visible = False
        Me.btnOption025.Visible = False
        Me.btnOption026.Visible = False
        Me.btnOption027.Visible = False
        Me.btnOption028.Visible = False
        Me.btnOption029.Visible = False
        Me.btnOption030.Visible = False
        Me.btnOption031.Visible = False
        Me.btnOption032.Visible = False
        Me.btnOption033.Visible = False
        Me.btnOption034.Visible = False
        Me.btnOption035.Visible = False
        Me.btnOption036.Visible = False
        Me.btnOption037.Visible = False
        Me.btnOption038.Visible = False
        Me.btnOption039.Visible = False
        Me.btnOption040.Visible = False
        Me.btnOption041.Visible = False
        Me.btnOption042.Visible = False
        Me.btnOption043.Visible = False
        Me.btnOption044.Visible = False
        Me.btnOption045.Visible = False
        Me.btnOption046.Visible = False
        Me.btnOption047.Visible = False
        Me.btnOption048.Visible = False
        Me.btnOption049.Visible = False
        Me.btnOption050.Visible = False
        Me.btnOption051.Visible = False
        Me.btnOption052.Visible = False
        Me.btnOption053.Visible = False
        Me.btnOption054.Visible = False
        ' If one of these option buttons has focus when it is hidden, WinForms moves focus to
        ' another control. Running this routine while the user is working in one of them therefore
        ' shifts focus.
        Me.btnOption055.Visible = False
        Me.btnOption056.Visible = False
        Me.btnOption057.Visible = False
        Me.btnOption058.Visible = False
        Me.btnOption059.Visible = False
        Me.btnOption060.Visible = False
        Me.btnOption061.Visible = False
        Me.btnOption062.Visible = False
        Me.btnOption063.Visible = False
        Me.btnOption064.Visible = False
        Me.btnOption065.Visible = False
        Me.btnOption066.Visible = False
        Me.btnOption067.Visible = False
        Me.btnOption068.Visible = False
        Me.btnOption069.Visible = False
        Me.btnOption070.Visible = False
        Me.btnOption071.Visible = False
        Me.btnOption072.Visible = False
        Me.btnOption073.Visible = False
        Me.btnOption074.Visible = False
        Me.btnOption075.Visible = False
        Me.btnOption076.Visible = False
        Me.btnOption077.Visible = False
        Me.btnOption078.Visible = False
        Me.btnOption079.Visible = False
        Me.btnOption080.Visible = False
        Me.btnOption081.Visible = False
        Me.btnOption082.Visible = False
        Me.btnOption083.Visible = False
        Me.btnOption084.Visible = False
        Me.btnOption085.Visible = False
        Me.btnOption086.Visible = False
        Me.btnOption087.Visible = False
        Me.btnOption088.Visible = False
        Me.btnOption089.Visible = False
        Me.btnOption090.Visible = False
        Me.btnOption091.Visible = False
        Me.btnOption092.Visible = False
        Me.btnOption093.Visible = False
        Me.btnOption094.Visible = False
        Me.btnOption095.Visible = False
        Me.btnOption096.Visible = False
        Me.btnOption097.Visible = False
        Me.btnOption098.Visible = False
        Me.btnOption099.Visible = False
        Me.btnOption100.Visible = False
        Me.btnOption101.Visible = False
        Me.btnOption102.Visible = False
        Me.btnOption103.Visible = False
        Me.btnOption104.Visible = False
        Me.btnOption105.Visible = False
        Me.btnOption106.Visible = False
        Me.btnOption107.Visible = False
        Me.btnOption108.Visible = False
        Me.btnOption109.Visible = False
        ' Last of the first run, which hides 110 option buttons in total.
        Me.btnOption110.Visible = False

        ' Apart from the few True assignments near the top, this block is the only place in the
        ' routine that shows controls. Together they make up everything the user sees at startup
        ' among the controls named here.
        Me.btnStartImagingSequence.Visible = True
        Me.btnLoadSequence.Visible = True
        Me.btnSaveSequence.Visible = True
        Me.btnMakerID.Visible = True
        Me.btnSetLanguageClient.Visible = True
        Me.btnLoadCCdOption.Visible = True
        Me.btnSaveCCDOption.Visible = True
        ' Two differently named buttons for loading a default configuration are both made visible.
        ' Each is assigned on its own line, so hiding one later does not hide the other.
        Me.btnLoadConfigurationDefault.Visible = True
        Me.buttonLoadDefaultConfig.Visible = True
        Me.btnSetVMRSDKKeyOrCustomerCode.Visible = True
        Me.btnConfigureScope.Visible = True

        ' The edit and add-row buttons for the sequence and CCD option task jobs are hidden, while
        ' the load and save buttons for both are shown just above. This is the same split used for
        ' the Officio task job.
        Me.btnEditSequenceTaskJob.Visible = False
        Me.btnAddRowSequenceTaskJob.Visible = False
        Me.btnIdleProcessPC.Visible = False
        Me.btnStopRtiServer.Visible = False
        Me.btnAscomCover.Visible = False
        ' Hiding this combo box leaves its selected item in place, so any code that reads the
        ' chosen mode still gets it while the box is hidden.
        Me.ComboBoxModeTrackTryToRecoveryLosingTarget.Visible = False
        Me.btnEditCCDOptionTaskJob.Visible = False
        Me.btnAddRowCCDOptionTaskJob.Visible = False
        ' Both ASCOM start buttons and btnAscomCover above are hidden, together with the dome slit
        ' and dome macro buttons that follow.
        Me.btnStartAscomCover.Visible = False
        Me.btnStartAscomDome.Visible = False
        Me.btnTakeJpgImage.Visible = False
        Me.btnDomeSlit.Visible = False
        Me.btnUseMacroDomeConfig.Visible = False
        ' Labels are hidden alongside the buttons. A hidden label keeps its Text, so code that
        ' updates it goes on working, but the user sees nothing until it is shown again.
        Me.lblGhostBuilderiTelescopeParkPosition.Visible = False
        Me.lblSlewSpeedStellariumMount.Visible = False
        ' Both baseline mount buttons are hidden as a pair, so neither can be clicked from this
        ' starting layout.
        Me.btnBasellineMount.Visible = False
        Me.btnApplyBasellineMount.Visible = False
        ' Starts the second run of option buttons, btnOption111 through btnOption354, which is 244
        ' controls, all set to hidden.
        Me.btnOption111.Visible = False
        Me.btnOption112.Visible = False
        Me.btnOption113.Visible = False
        Me.btnOption114.Visible = False
        Me.btnOption115.Visible = False
        Me.btnOption116.Visible = False
        Me.btnOption117.Visible = False
        Me.btnOption118.Visible = False
        Me.btnOption119.Visible = False
        Me.btnOption120.Visible = False
        Me.btnOption121.Visible = False
        Me.btnOption122.Visible = False
        Me.btnOption123.Visible = False
        Me.btnOption124.Visible = False
        Me.btnOption125.Visible = False
        Me.btnOption126.Visible = False
        Me.btnOption127.Visible = False
        Me.btnOption128.Visible = False
        Me.btnOption129.Visible = False
        Me.btnOption130.Visible = False
        Me.btnOption131.Visible = False
        Me.btnOption132.Visible = False
        Me.btnOption133.Visible = False
        Me.btnOption134.Visible = False
        Me.btnOption135.Visible = False
        Me.btnOption136.Visible = False
        Me.btnOption137.Visible = False
        Me.btnOption138.Visible = False
        Me.btnOption139.Visible = False
        Me.btnOption140.Visible = False
        Me.btnOption141.Visible = False
        Me.btnOption142.Visible = False
        Me.btnOption143.Visible = False
        Me.btnOption144.Visible = False
        Me.btnOption145.Visible = False
        Me.btnOption146.Visible = False
        Me.btnOption147.Visible = False
        Me.btnOption148.Visible = False
        Me.btnOption149.Visible = False
        Me.btnOption150.Visible = False
        Me.btnOption151.Visible = False
        Me.btnOption152.Visible = False
        Me.btnOption153.Visible = False
        Me.btnOption154.Visible = False
        Me.btnOption155.Visible = False
        Me.btnOption156.Visible = False
        Me.btnOption157.Visible = False
        Me.btnOption158.Visible = False
        ' Every control is addressed by its field name rather than found by looping over a
        ' collection. Renaming or deleting any of these buttons in the designer stops this routine
        ' from compiling, which shows each place the starting layout depends on it.
        Me.btnOption159.Visible = False
        Me.btnOption160.Visible = False
        Me.btnOption161.Visible = False
        Me.btnOption162.Visible = False
        Me.btnOption163.Visible = False
        Me.btnOption164.Visible = False
        Me.btnOption165.Visible = False
        Me.btnOption166.Visible = False
        Me.btnOption167.Visible = False
        Me.btnOption168.Visible = False
        Me.btnOption169.Visible = False
        Me.btnOption170.Visible = False
        Me.btnOption171.Visible = False
        Me.btnOption172.Visible = False
        Me.btnOption173.Visible = False
        Me.btnOption174.Visible = False
        Me.btnOption175.Visible = False
        Me.btnOption176.Visible = False
        Me.btnOption177.Visible = False
        Me.btnOption178.Visible = False
        Me.btnOption179.Visible = False
        Me.btnOption180.Visible = False
        Me.btnOption181.Visible = False
        Me.btnOption182.Visible = False
        Me.btnOption183.Visible = False
        Me.btnOption184.Visible = False
        Me.btnOption185.Visible = False
        Me.btnOption186.Visible = False
        Me.btnOption187.Visible = False
        Me.btnOption188.Visible = False
        Me.btnOption189.Visible = False
        Me.btnOption190.Visible = False
        Me.btnOption191.Visible = False
        Me.btnOption192.Visible = False
        Me.btnOption193.Visible = False
        Me.btnOption194.Visible = False
        Me.btnOption195.Visible = False
        Me.btnOption196.Visible = False
        Me.btnOption197.Visible = False
        Me.btnOption198.Visible = False
        Me.btnOption199.Visible = False
        Me.btnOption200.Visible = False
        Me.btnOption201.Visible = False
        Me.btnOption202.Visible = False
        Me.btnOption203.Visible = False
        Me.btnOption204.Visible = False
        Me.btnOption205.Visible = False
        Me.btnOption206.Visible = False
        Me.btnOption207.Visible = False
        Me.btnOption208.Visible = False
        Me.btnOption209.Visible = False
        Me.btnOption210.Visible = False
        Me.btnOption211.Visible = False
        Me.btnOption212.Visible = False
        Me.btnOption213.Visible = False
        Me.btnOption214.Visible = False
        Me.btnOption215.Visible = False
        Me.btnOption216.Visible = False
        Me.btnOption217.Visible = False
        Me.btnOption218.Visible = False
        Me.btnOption219.Visible = False
        Me.btnOption220.Visible = False
        Me.btnOption221.Visible = False
        Me.btnOption222.Visible = False
        Me.btnOption223.Visible = False
        Me.btnOption224.Visible = False
        Me.btnOption225.Visible = False
        Me.btnOption226.Visible = False
        Me.btnOption227.Visible = False
        Me.btnOption228.Visible = False
        Me.btnOption229.Visible = False
        Me.btnOption230.Visible = False
        Me.btnOption231.Visible = False
        Me.btnOption232.Visible = False
        Me.btnOption233.Visible = False
        Me.btnOption234.Visible = False
        Me.btnOption235.Visible = False
        Me.btnOption236.Visible = False
        Me.btnOption237.Visible = False
        Me.btnOption238.Visible = False
        Me.btnOption239.Visible = False
        Me.btnOption240.Visible = False
        Me.btnOption241.Visible = False
        Me.btnOption242.Visible = False
        Me.btnOption243.Visible = False
        Me.btnOption244.Visible = False
        Me.btnOption245.Visible = False
        Me.btnOption246.Visible = False
        Me.btnOption247.Visible = False
        Me.btnOption248.Visible = False
        Me.btnOption249.Visible = False
        Me.btnOption250.Visible = False
        Me.btnOption251.Visible = False
        Me.btnOption252.Visible = False
        Me.btnOption253.Visible = False
        Me.btnOption254.Visible = False
        Me.btnOption255.Visible = False
        Me.btnOption256.Visible = False
        Me.btnOption257.Visible = False
        Me.btnOption258.Visible = False
        ' Neither this run nor the earlier one touches Enabled, Text or position. Only visibility
        ' is decided here, and every other property keeps the value it had before the routine ran.
        Me.btnOption259.Visible = False
        Me.btnOption260.Visible = False
        Me.btnOption261.Visible = False
        Me.btnOption262.Visible = False
        Me.btnOption263.Visible = False
        Me.btnOption264.Visible = False
        Me.btnOption265.Visible = False
        Me.btnOption266.Visible = False
        Me.btnOption267.Visible = False
        Me.btnOption268.Visible = False
        Me.btnOption269.Visible = False
        Me.btnOption270.Visible = False
        Me.btnOption271.Visible = False
        Me.btnOption272.Visible = False
        Me.btnOption273.Visible = False
        Me.btnOption274.Visible = False
        Me.btnOption275.Visible = False
        Me.btnOption276.Visible = False
        Me.btnOption277.Visible = False
        Me.btnOption278.Visible = False
        Me.btnOption279.Visible = False
        Me.btnOption280.Visible = False
        Me.btnOption281.Visible = False
        Me.btnOption282.Visible = False
        Me.btnOption283.Visible = False
        Me.btnOption284.Visible = False
        Me.btnOption285.Visible = False
        Me.btnOption286.Visible = False
        Me.btnOption287.Visible = False
        Me.btnOption288.Visible = False
        Me.btnOption289.Visible = False
        Me.btnOption290.Visible = False
        Me.btnOption291.Visible = False
        Me.btnOption292.Visible = False
        Me.btnOption293.Visible = False
        Me.btnOption294.Visible = False
        Me.btnOption295.Visible = False
        Me.btnOption296.Visible = False
        Me.btnOption297.Visible = False
        Me.btnOption298.Visible = False
        Me.btnOption299.Visible = False
        Me.btnOption300.Visible = False
        Me.btnOption301.Visible = False
        Me.btnOption302.Visible = False
        Me.btnOption303.Visible = False
        Me.btnOption304.Visible = False
        Me.btnOption305.Visible = False
        Me.btnOption306.Visible = False
        Me.btnOption307.Visible = False
        Me.btnOption308.Visible = False
        Me.btnOption309.Visible = False
        Me.btnOption310.Visible = False
        Me.btnOption311.Visible = False
        Me.btnOption312.Visible = False
        Me.btnOption313.Visible = False
        Me.btnOption314.Visible = False
        Me.btnOption315.Visible = False
        Me.btnOption316.Visible = False
        Me.btnOption317.Visible = False
        Me.btnOption318.Visible = False
        Me.btnOption319.Visible = False
        Me.btnOption320.Visible = False
        Me.btnOption321.Visible = False
        Me.btnOption322.Visible = False
        Me.btnOption323.Visible = False
        Me.btnOption324.Visible = False
        Me.btnOption325.Visible = False
        Me.btnOption326.Visible = False
        Me.btnOption327.Visible = False
        Me.btnOption328.Visible = False
        Me.btnOption329.Visible = False
        Me.btnOption330.Visible = False
        Me.btnOption331.Visible = False
        Me.btnOption332.Visible = False
        Me.btnOption333.Visible = False
        Me.btnOption334.Visible = False
        Me.btnOption335.Visible = False
        Me.btnOption336.Visible = False
        Me.btnOption337.Visible = False
        Me.btnOption338.Visible = False
        Me.btnOption339.Visible = False
        Me.btnOption340.Visible = False
        Me.btnOption341.Visible = False
        Me.btnOption342.Visible = False
        Me.btnOption343.Visible = False
        Me.btnOption344.Visible = False
        Me.btnOption345.Visible = False
        Me.btnOption346.Visible = False
        Me.btnOption347.Visible = False
        Me.btnOption348.Visible = False
        Me.btnOption349.Visible = False
        Me.btnOption350.Visible = False
        Me.btnOption351.Visible = False
        Me.btnOption352.Visible = False
        Me.btnOption353.Visible = False
        ' Last assignment in the routine. When it returns, each control named above holds the
        ' Visible or Enabled value written here, and controls not named keep their current state.
        Me.btnOption354.Visible = False
    End Sub
End Class
