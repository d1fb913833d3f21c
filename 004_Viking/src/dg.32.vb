' Puts a fixed set of the form's group boxes and related controls into one preset arrangement of
' enabled state and visibility. The single private routine first calls bil, then enables four
' controls, then assigns an explicit Visible value to several hundred group boxes in one straight
' pass with no branching. Because these assignments run after bil, they decide the final Visible
' and Enabled values of the named controls whatever bil sets for them. Apart from what bil does,
' the routine reads no state and returns nothing, so calling it again gives the same arrangement
' for every control it names.
Partial Public NotInheritable Class FinestraPrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs bil and then overwrites Enabled and Visible on a hard-coded list of controls. The
    ''' outcome does not depend on any input or current value, because each property gets a literal
    ''' True or False. Being Private, it can only be called from code inside FinestraPrincipale.
    ''' </summary>
    Private Sub bla()
        ' Called before any assignment below, so the literal values set afterwards win over
        ' anything bil assigns to the same controls. Moving this call to the end would let bil
        ' decide those properties instead.
        bil()

        ' Re-enables these four controls without touching their visibility. In Windows Forms a
        ' disabled container makes all its children appear and act disabled, so setting a group
        ' box's Enabled to True lets each child follow its own Enabled setting again. Nothing
        ' later in this routine disables them.
        Me.gbPhStDwStage.Enabled = True
        Me.gbPhStDr2.Enabled = True
        Me.gbPhStDr3.Enabled = True
        ' On a label, Enabled only changes how its text is drawn, greyed when False.
        Me.lblPhStDftDelay.Enabled = True

        ' From here on every line assigns a literal visibility, mostly False, so only the few True
        ' lines decide which of these boxes stay on screen. Setting Visible to True shows a box
        ' only while its parent is shown, and reading Visible back returns False while any
        ' ancestor is hidden.
        Me.gbPhStrRA.Visible = False
        Me.gbPhStrDEC.Visible = False
        Me.gbPhStrGuide.Visible = False
        Me.gbTimeMaxCalibration.Visible = False
        Me.gbTimeMaxDBShift.Visible = False
        Me.gbRCGuiding.Visible = False
        Me.GroupBox22.Visible = False
        Me.gbGuidingAst.Visible = False
        ' Only box shown in this opening run; every assignment from the start of the list up to
        ' the frequencies box below is False except this one.
        Me.gbGuidingPAE.Visible = True
        Me.gbGearBacklash.Visible = False
        Me.gbGuideStarSel.Visible = False
        Me.gbGuideProfileSelected.Visible = False
        Me.GroupBox2.Visible = False
        Me.GroupBox25.Visible = False
        Me.gbPhStrTune1.Visible = False
        Me.gbPhStrTune2.Visible = False
        Me.gbPhStrTune3.Visible = False
        ' The frequencies and aggressivity boxes are shown as a pair, while the three tune boxes
        ' just above them stay hidden.
        Me.gbPhStrFrequencies.Visible = True
        Me.gbPhStrAggressivity.Visible = True
        Me.GroupBox14.Visible = False
        ' GroupBox20 and GroupBox21 are shown, while GroupBox14 before them and GroupBox24 after
        ' them are hidden. The numbered GroupBox fields appear out of numeric order throughout the
        ' list, so search for the exact name before changing one.
        Me.GroupBox20.Visible = True
        Me.GroupBox21.Visible = True
        Me.GroupBox24.Visible = False
        Me.GroupBox15.Visible = False
        Me.GroupBox27.Visible = False
        Me.GroupBox19.Visible = False
        Me.GroupBox35.Visible = False
        Me.GroupBox18.Visible = False
        Me.gbGEMTablePresetVS.Visible = False
        Me.GroupBox42.Visible = False
        Me.GroupBox32.Visible = False
        Me.GroupBox16.Visible = False
        Me.GroupBox26.Visible = False
        Me.GroupBox30.Visible = False
        Me.GroupBox31.Visible = False
        Me.GroupBox34.Visible = False
        Me.GroupBox36.Visible = False
        Me.gbTKInterference.Visible = False
        ' The four plate-solving boxes named Cam, FOV, Subs and IMG are all hidden here, and the
        ' Iterations box further down is hidden as well.
        Me.gbPlateSolving2Cam.Visible = False
        Me.gbPlateSolving2FOV.Visible = False
        Me.gbPlateSolving2Subs.Visible = False
        Me.gbPlateSolving2IMG.Visible = False
        Me.gbPhStDw1.Visible = False
        Me.gbPhStDw2.Visible = False
        Me.gbPhStDw4.Visible = False
        Me.gbPhStDw5.Visible = False
        Me.gbPhStDw6.Visible = False
        Me.gbPhStDw8.Visible = False
        Me.gbPhStDw10.Visible = False
        Me.gbPhStDw12.Visible = False
        Me.gbPhStTkLinearFit.Visible = False
        Me.gbPhStTkPolinomialFit.Visible = False
        ' Seven settings boxes are hidden in a row. If their container arranges children by
        ' docking or flow, hidden boxes take no space, so the remaining visible ones close up.
        Me.gbDBScopeSettings.Visible = False
        Me.gbDBDomeSettings.Visible = False
        Me.gbDBVideoCameraSettings.Visible = False
        Me.gbDBCameraSettings.Visible = False
        Me.gbDBCustodeSettings.Visible = False
        Me.gbDBFocuserSettings.Visible = False
        Me.gbDBNebulosity.Visible = False
        Me.GroupBox40.Visible = False
        Me.gbCamFocusing.Visible = False
        Me.gbGuidingVariousPrecision.Visible = False
        Me.gbPlateSolving2Iterations.Visible = False
        Me.gbTelescopeSettings.Visible = False
        Me.gbGuidingDGccdDebugmessages.Visible = False
        Me.gbCamGPDImageCapture.Visible = False
        Me.gbGuideProfile.Visible = False
        Me.gbGuideStarSelection.Visible = False
        Me.gbDistanceBetweenGuiders.Visible = False
        Me.gbGuidingVariousItems.Visible = False
        Me.gbGuidingAllSkyVarious.Visible = False
        Me.gbGuidingAllSkyLost.Visible = False
        Me.gbGuidingAllSkySolved.Visible = False
        Me.gbTrackingMode.Visible = False
        Me.GroupBox37.Visible = False
        Me.GroupBox23.Visible = False
        Me.gbEqStarSearch.Visible = False
        Me.gbCalibMountSearchSyncStop.Visible = False
        Me.gbSolverSync.Visible = False
        Me.GroupBox38.Visible = False
        Me.gbFocuserTemperature.Visible = False
        Me.gbFocuserPosition.Visible = False
        Me.gbAutofocusPosition.Visible = False
        Me.gbAutofocusAborting.Visible = False
        Me.gbFocuserBacklash.Visible = False
        Me.gbBacklashObtainer.Visible = False
        Me.gbFocuserSpeed.Visible = False
        Me.gbAutofocusCurve.Visible = False
        Me.gbSensorTemperatureSource.Visible = False
        Me.gbDustCover.Visible = False
        Me.gbFocuserMode.Visible = False
        Me.gbFocusPrecision.Visible = False
        Me.gbGlobalstateDevices.Visible = False
        Me.gbConnectionBnov.Visible = False
        Me.gbLeadingstate.Visible = False
        Me.GroupBox29.Visible = False
        Me.gbSolverAstrometrySettings.Visible = False
        Me.gbGPhEmbeddedOptions.Visible = False
        Me.gbGPhDragonOptions.Visible = False
        Me.gbGPhEngine.Visible = False
        Me.gbGPhNFV40.Visible = False
        Me.gbGPhNFV41.Visible = False
        Me.gbGPhNewAP.Visible = False
        Me.gbGPhOrig40.Visible = False
        Me.gbGPhOrig41.Visible = False
        ' These four are the only boxes shown between GroupBox21 and gbPAECheckProcedure; every
        ' other assignment in that stretch is False.
        Me.gbGPhUseEncoder.Visible = True
        Me.gbGPhNiteCrawlerOptions.Visible = True
        Me.gbGPhPHDOptions.Visible = True
        Me.gbGPhSprocketOptions.Visible = True
        Me.gbPhStrDfDelay.Visible = False
        Me.gbPhStrSpeeds.Visible = False
        Me.GroupBox3.Visible = False
        Me.GroupBox11.Visible = False
        Me.GroupBox39.Visible = False
        ' The three stable-time boxes, the three reverse boxes, and the RA-only, DEC-only and
        ' direction boxes below are all hidden, and none of them is shown anywhere in this
        ' routine.
        Me.gbGPhStableTime1.Visible = False
        Me.gbGPhStableTime2.Visible = False
        Me.gbGPhStableTime3.Visible = False
        Me.gbGPhReverseAst1.Visible = False
        Me.gbGPhReverseAst2.Visible = False
        Me.gbGPhReverseAst3.Visible = False
        Me.gbGPhDraOnly.Visible = False
        Me.gbGPhDceOnly.Visible = False
        ' Unlike its neighbours, this field's name starts with gp; the line must keep that exact
        ' spelling to refer to the right field.
        Me.gpPhDSRAonly.Visible = False
        Me.gbPhDSDEConly.Visible = False
        ' The North, South, East and West boxes are hidden together.
        Me.gbPhGuideNorth.Visible = False
        Me.gbPhGuideSouth.Visible = False
        Me.gbPhGuideEast.Visible = False
        Me.gbPhGuideWest.Visible = False
        Me.gbGPhDRAandNS.Visible = False
        Me.gbGPhDRAandWE.Visible = False
        Me.gbGPhFrozen.Visible = False
        Me.gbNoPhase.Visible = False
        Me.gbTkDCDTemperatureJump.Visible = False
        Me.gbTkDCDDARstep.Visible = False
        ' The FM boxes and the delay and speed boxes after them are all hidden.
        Me.gbPhStrFMUsage.Visible = False
        Me.gbPhStFMEmbedded.Visible = False
        Me.gbPhStFMDragon.Visible = False
        Me.gbPhStFMControlla.Visible = False
        Me.gbPhStrFDelay.Visible = False
        Me.gbPhStEffectiveSpeeds.Visible = False
        Me.gbPhStPhysicalSpeeds.Visible = False
        Me.gbDBAutrosubOptions.Visible = False
        Me.gbDBAutodownloadOptions.Visible = False
        ' Of the boxes from here to gbPAEG43Error, only the check-procedure and verify-procedure
        ' boxes are shown. The rest, including the first-view and result-display boxes, are
        ' hidden.
        Me.gbPAEFirstView.Visible = False
        Me.gbPAEResultDisplay.Visible = False
        Me.gbPAEFirstPAEcheck.Visible = False
        Me.gbPolar_Platesolve_Exposure.Visible = False
        Me.gbPAEIdentification.Visible = False
        Me.gbPAEAllSky.Visible = False
        Me.gbPAEseleMacro1.Visible = False
        Me.gbPAESkipPAE.Visible = False
        Me.gbPAEUTCCheck.Visible = False
        Me.gbPAEActiveComponent.Visible = False
        Me.gbPAECheckProcedure.Visible = True
        Me.gbPAEVerifyProcedure.Visible = True
        Me.gbPAEnoMount.Visible = False
        Me.gbPAEnoCertify.Visible = False
        Me.gbPAEG43Error.Visible = False
        Me.gbAlltheSkyResultDisplay.Visible = False
        ' From here to the end of the list every box is hidden except four blocks of numbered
        ' option boxes.
        Me.gbPhStrAutoFind.Visible = False
        Me.gbPhStrPatrolDuration.Visible = False
        Me.gbPhStrFRate.Visible = False
        Me.gbPhStrDM.Visible = False
        Me.gbPhStrPalign.Visible = False
        Me.gbPhStrPuls.Visible = False
        Me.gbPhStrDirectControl.Visible = False
        Me.gbPeStDOFF.Visible = False
        Me.gbPeStBint.Visible = False
        Me.gbPeStAutoOff.Visible = False
        Me.gbPeStIgnoff.Visible = False
        Me.gbPeStStart.Visible = False
        Me.gbPeStPeakFound.Visible = False
        ' Visual Basic identifiers are not case-sensitive, so the capital E in this name, compared
        ' with the gbPeSt spelling around it, has no effect on which field is set.
        Me.gbPEStHighPrecisionOff.Visible = False
        Me.gbPeStApply.Visible = False
        Me.gbPeStLimit.Visible = False
        Me.gbPeStBadly.Visible = False
        Me.gbPeStBadlyNorth.Visible = False
        Me.gbPeStNotMoving.Visible = False
        Me.gbPeStRaComp.Visible = False
        ' The numbered option boxes run without gaps from 180 to 465, 286 boxes in all. Exactly 25
        ' are shown, in four blocks: 194 to 204 (11 boxes), 278 (1), 311 to 315 (5) and 360 to 367
        ' (8). The other 261 are hidden. To change the visible set, flip the literal on the
        ' matching line rather than adding a second assignment, since a later line for the same
        ' box would override an earlier one.
        Me.gbDevOption180.Visible = False
        Me.gbDevOption181.Visible = False
        Me.gbDevOption182.Visible = False
        Me.gbDevOption183.Visible = False
        Me.gbDevOption184.Visible = False
        Me.gbDevOption185.Visible = False
        Me.gbDevOption186.Visible = False
        Me.gbDevOption187.Visible = False
        Me.gbDevOption188.Visible = False
        Me.gbDevOption189.Visible = False
        Me.gbDevOption190.Visible = False
        Me.gbDevOption191.Visible = False
        Me.gbDevOption192.Visible = False
        Me.gbDevOption193.Visible = False
        ' First visible block of option boxes, 194 through 204 inclusive; 193 before it and 205
        ' after it are hidden.
        Me.gbDevOption194.Visible = True
        Me.gbDevOption195.Visible = True
        Me.gbDevOption196.Visible = True
        Me.gbDevOption197.Visible = True
        Me.gbDevOption198.Visible = True
        Me.gbDevOption199.Visible = True
        Me.gbDevOption200.Visible = True
        Me.gbDevOption201.Visible = True
        Me.gbDevOption202.Visible = True
        Me.gbDevOption203.Visible = True
        Me.gbDevOption204.Visible = True
        ' Every option box from 205 through 310 is hidden except 278.
        Me.gbDevOption205.Visible = False
        Me.gbDevOption206.Visible = False
        Me.gbDevOption207.Visible = False
        Me.gbDevOption208.Visible = False
        Me.gbDevOption209.Visible = False
        Me.gbDevOption210.Visible = False
        Me.gbDevOption211.Visible = False
        Me.gbDevOption212.Visible = False
        Me.gbDevOption213.Visible = False
        Me.gbDevOption214.Visible = False
        Me.gbDevOption215.Visible = False
        Me.gbDevOption216.Visible = False
        Me.gbDevOption217.Visible = False
        Me.gbDevOption218.Visible = False
        Me.gbDevOption219.Visible = False
        Me.gbDevOption220.Visible = False
        Me.gbDevOption221.Visible = False
        Me.gbDevOption222.Visible = False
        Me.gbDevOption223.Visible = False
        Me.gbDevOption224.Visible = False
        Me.gbDevOption225.Visible = False
        Me.gbDevOption226.Visible = False
        Me.gbDevOption227.Visible = False
        Me.gbDevOption228.Visible = False
        Me.gbDevOption229.Visible = False
        Me.gbDevOption230.Visible = False
        Me.gbDevOption231.Visible = False
        Me.gbDevOption232.Visible = False
        Me.gbDevOption233.Visible = False
        Me.gbDevOption234.Visible = False
        Me.gbDevOption235.Visible = False
        Me.gbDevOption236.Visible = False
        Me.gbDevOption237.Visible = False
        Me.gbDevOption238.Visible = False
        Me.gbDevOption239.Visible = False
        Me.gbDevOption240.Visible = False
        Me.gbDevOption241.Visible = False
        Me.gbDevOption242.Visible = False
        Me.gbDevOption243.Visible = False
        Me.gbDevOption244.Visible = False
        Me.gbDevOption245.Visible = False
        Me.gbDevOption246.Visible = False
        Me.gbDevOption247.Visible = False
        Me.gbDevOption248.Visible = False
        Me.gbDevOption249.Visible = False
        Me.gbDevOption250.Visible = False
        Me.gbDevOption251.Visible = False
        Me.gbDevOption252.Visible = False
        Me.gbDevOption253.Visible = False
        Me.gbDevOption254.Visible = False
        Me.gbDevOption255.Visible = False
        Me.gbDevOption256.Visible = False
        Me.gbDevOption257.Visible = False
        Me.gbDevOption258.Visible = False
        Me.gbDevOption259.Visible = False
        Me.gbDevOption260.Visible = False
        Me.gbDevOption261.Visible = False
        Me.gbDevOption262.Visible = False
        Me.gbDevOption263.Visible = False
        Me.gbDevOption264.Visible = False
        Me.gbDevOption265.Visible = False
        Me.gbDevOption266.Visible = False
        Me.gbDevOption267.Visible = False
        Me.gbDevOption268.Visible = False
        Me.gbDevOption269.Visible = False
        Me.gbDevOption270.Visible = False
        Me.gbDevOption271.Visible = False
        Me.gbDevOption272.Visible = False
        Me.gbDevOption273.Visible = False
        Me.gbDevOption274.Visible = False
        Me.gbDevOption275.Visible = False
        Me.gbDevOption276.Visible = False
        Me.gbDevOption277.Visible = False
        ' Option 278 is the only box shown between 205 and 310.
        Me.gbDevOption278.Visible = True
        Me.gbDevOption279.Visible = False
        Me.gbDevOption280.Visible = False
        Me.gbDevOption281.Visible = False
        Me.gbDevOption282.Visible = False
        Me.gbDevOption283.Visible = False
        Me.gbDevOption284.Visible = False
        Me.gbDevOption285.Visible = False
        Me.gbDevOption286.Visible = False
        Me.gbDevOption287.Visible = False
        Me.gbDevOption288.Visible = False
        Me.gbDevOption289.Visible = False
        Me.gbDevOption290.Visible = False
        Me.gbDevOption291.Visible = False
        Me.gbDevOption292.Visible = False
        Me.gbDevOption293.Visible = False
        Me.gbDevOption294.Visible = False
        Me.gbDevOption295.Visible = False
        Me.gbDevOption296.Visible = False
        Me.gbDevOption297.Visible = False
        Me.gbDevOption298.Visible = False
        Me.gbDevOption299.Visible = False
        Me.gbDevOption300.Visible = False
        Me.gbDevOption301.Visible = False
        Me.gbDevOption302.Visible = False
        Me.gbDevOption303.Visible = False
        Me.gbDevOption304.Visible = False
        Me.gbDevOption305.Visible = False
        Me.gbDevOption306.Visible = False
        Me.gbDevOption307.Visible = False
        Me.gbDevOption308.Visible = False
        Me.gbDevOption309.Visible = False
        Me.gbDevOption310.Visible = False
        ' Third visible block, 311 through 315; 316 onward is hidden again until 360.
        Me.gbDevOption311.Visible = True
        Me.gbDevOption312.Visible = True
        Me.gbDevOption313.Visible = True
        Me.gbDevOption314.Visible = True
        Me.gbDevOption315.Visible = True
        Me.gbDevOption316.Visible = False
        Me.gbDevOption317.Visible = False
        Me.gbDevOption318.Visible = False
        Me.gbDevOption319.Visible = False
        Me.gbDevOption320.Visible = False
        Me.gbDevOption321.Visible = False
        Me.gbDevOption322.Visible = False
        Me.gbDevOption323.Visible = False
        Me.gbDevOption324.Visible = False
        Me.gbDevOption325.Visible = False
        Me.gbDevOption326.Visible = False
        Me.gbDevOption327.Visible = False
        Me.gbDevOption328.Visible = False
        Me.gbDevOption329.Visible = False
        Me.gbDevOption330.Visible = False
        Me.gbDevOption331.Visible = False
        Me.gbDevOption332.Visible = False
        Me.gbDevOption333.Visible = False
        Me.gbDevOption334.Visible = False
        Me.gbDevOption335.Visible = False
        Me.gbDevOption336.Visible = False
        Me.gbDevOption337.Visible = False
        Me.gbDevOption338.Visible = False
        Me.gbDevOption339.Visible = False
        Me.gbDevOption340.Visible = False
        Me.gbDevOption341.Visible = False
        Me.gbDevOption342.Visible = False
        Me.gbDevOption343.Visible = False
        Me.gbDevOption344.Visible = False
        Me.gbDevOption345.Visible = False
        Me.gbDevOption346.Visible = False
        Me.gbDevOption347.Visible = False
        Me.gbDevOption348.Visible = False
        Me.gbDevOption349.Visible = False
        Me.gbDevOption350.Visible = False
        Me.gbDevOption351.Visible = False
        Me.gbDevOption352.Visible = False
        Me.gbDevOption353.Visible = False
        Me.gbDevOption354.Visible = False
        Me.gbDevOption355.Visible = False
        Me.gbDevOption356.Visible = False
        Me.gbDevOption357.Visible = False
        Me.gbDevOption358.Visible = False
        Me.gbDevOption359.Visible = False
        ' Last visible block, 360 through 367.
        Me.gbDevOption360.Visible = True
        Me.gbDevOption361.Visible = True
        Me.gbDevOption362.Visible = True
        Me.gbDevOption363.Visible = True
        Me.gbDevOption364.Visible = True
        Me.gbDevOption365.Visible = True
        Me.gbDevOption366.Visible = True
        Me.gbDevOption367.Visible = True
        ' From option 368 to the end of the list every box is hidden, 98 boxes in all.
        Me.gbDevOption368.Visible = False
        Me.gbDevOption369.Visible = False
        Me.gbDevOption370.Visible = False
        Me.gbDevOption371.Visible = False
        Me.gbDevOption372.Visible = False
        Me.gbDevOption373.Visible = False
        Me.gbDevOption374.Visible = False
        Me.gbDevOption375.Visible = False
        Me.gbDevOption376.Visible = False
        Me.gbDevOption377.Visible = False
        Me.gbDevOption378.Visible = False
        Me.gbDevOption379.Visible = False
        Me.gbDevOption380.Visible = False
        Me.gbDevOption381.Visible = False
        Me.gbDevOption382.Visible = False
        Me.gbDevOption383.Visible = False
        Me.gbDevOption384.Visible = False
        Me.gbDevOption385.Visible = False
        Me.gbDevOption386.Visible = False
        Me.gbDevOption387.Visible = False
        Me.gbDevOption388.Visible = False
        Me.gbDevOption389.Visible = False
        Me.gbDevOption390.Visible = False
        Me.gbDevOption391.Visible = False
        Me.gbDevOption392.Visible = False
        Me.gbDevOption393.Visible = False
        Me.gbDevOption394.Visible = False
        Me.gbDevOption395.Visible = False
        Me.gbDevOption396.Visible = False
        Me.gbDevOption397.Visible = False
        Me.gbDevOption398.Visible = False
        Me.gbDevOption399.Visible = False
        Me.gbDevOption400.Visible = False
        Me.gbDevOption401.Visible = False
        Me.gbDevOption402.Visible = False
        Me.gbDevOption403.Visible = False
        Me.gbDevOption404.Visible = False
        Me.gbDevOption405.Visible = False
        Me.gbDevOption406.Visible = False
        Me.gbDevOption407.Visible = False
        Me.gbDevOption408.Visible = False
        Me.gbDevOption409.Visible = False
        Me.gbDevOption410.Visible = False
        Me.gbDevOption411.Visible = False
        Me.gbDevOption412.Visible = False
        Me.gbDevOption413.Visible = False
        Me.gbDevOption414.Visible = False
        Me.gbDevOption415.Visible = False
        Me.gbDevOption416.Visible = False
        Me.gbDevOption417.Visible = False
        Me.gbDevOption418.Visible = False
        Me.gbDevOption419.Visible = False
        Me.gbDevOption420.Visible = False
        Me.gbDevOption421.Visible = False
        Me.gbDevOption422.Visible = False
        Me.gbDevOption423.Visible = False
        Me.gbDevOption424.Visible = False
        Me.gbDevOption425.Visible = False
        Me.gbDevOption426.Visible = False
        Me.gbDevOption427.Visible = False
        Me.gbDevOption428.Visible = False
        Me.gbDevOption429.Visible = False
        Me.gbDevOption430.Visible = False
        Me.gbDevOption431.Visible = False
        Me.gbDevOption432.Visible = False
        Me.gbDevOption433.Visible = False
        Me.gbDevOption434.Visible = False
        Me.gbDevOption435.Visible = False
        Me.gbDevOption436.Visible = False
        Me.gbDevOption437.Visible = False
        Me.gbDevOption438.Visible = False
        Me.gbDevOption439.Visible = False
        Me.gbDevOption440.Visible = False
        Me.gbDevOption441.Visible = False
        Me.gbDevOption442.Visible = False
        Me.gbDevOption443.Visible = False
        Me.gbDevOption444.Visible = False
        Me.gbDevOption445.Visible = False
        Me.gbDevOption446.Visible = False
        Me.gbDevOption447.Visible = False
        Me.gbDevOption448.Visible = False
        Me.gbDevOption449.Visible = False
        Me.gbDevOption450.Visible = False
        Me.gbDevOption451.Visible = False
        Me.gbDevOption452.Visible = False
        Me.gbDevOption453.Visible = False
        Me.gbDevOption454.Visible = False
        Me.gbDevOption455.Visible = False
        Me.gbDevOption456.Visible = False
        Me.gbDevOption457.Visible = False
        Me.gbDevOption458.Visible = False
        Me.gbDevOption459.Visible = False
        Me.gbDevOption460.Visible = False
        Me.gbDevOption461.Visible = False
        Me.gbDevOption462.Visible = False
        Me.gbDevOption463.Visible = False
        Me.gbDevOption464.Visible = False
        ' Last box in the list. After it, each visibility set above stays as written until other
        ' code changes it.
        Me.gbDevOption465.Visible = False

    End Sub

End Class
