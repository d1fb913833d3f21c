' Decides which controls of the main window are enabled and shown, based on the licence stored in
' GlobalVariables.licenceSettings. For a Demo licence, all of the work goes to
' demoModeNowManageExcluded. For any other licence, demoModeNowManageNotExcluded runs first, and
' then a fixed list of Enabled and Visible assignments is applied on top of it. No state is kept
' here beyond the controls themselves, so each call's result depends only on the licence value
' read at that moment and on what the two helpers do. Calling it again after the licence changes
' applies the whole layout again from the start.
Imports System.Data.OleDb

Partial Public NotInheritable Class FinestraPrincipale
    Inherits Form

    ''' <summary>
    ''' Chooses between two layouts with one licence check and leaves every control it lists in a
    ''' known state, whatever state it had before. Every value assigned is a literal, so two calls
    ''' in a row with the same licence give the same result as one call.
    ''' </summary>
    Private Sub manageDemoMode()
        ' Only the exact Demo value of the licence enum takes this branch. Every other value,
        ' including any value added to GEMLicence later, falls through to the non-demo layout
        ' below.
        If GlobalVariables.licenceSettings.actualLicence = LicenceData.GEMLicence.Demo Then
            demoModeNowManageExcluded()
            ' Returning here means none of the assignments below run for a Demo licence. A control
            ' whose state must differ between licences therefore has to be set inside
            ' demoModeNowManageExcluded as well, or it keeps whatever state it already had.
            Return
        End If
        ' This helper runs before the explicit list. If it also sets a control that appears below,
        ' the value written further down is the one that stays. Moving this call after the list
        ' would let the helper's settings win instead.
        demoModeNowManageNotExcluded()
        ' Enabled is set only for these four buttons and only to True. Nothing is disabled on this
        ' path, so a control that was disabled elsewhere and is not listed here stays disabled.
        buttonStartPlanner.Enabled = True
        btnTemplate.Enabled = True
        btnDisconnectPhotoCamera.Enabled = True
        btnCaptureImg.Enabled = True
        ' From here on, each line is an unconditional Visible assignment. The image acquisition,
        ' food and water, playback and progress controls are hidden, while a few settings fields
        ' stay visible.
        LeoImgAquire.Visible = False
        btnFood.Visible = False
        btnWater.Visible = False
        lblFood.Visible = False
        lblWater.Visible = False
        lblMagnitudo.Visible = False
        BtDemoDec.Visible = False
        ImgPlayer.Visible = False
        ' btnExternalVideo is shown while the play, pause and stop buttons and the progress bar
        ' are hidden. On this path, external video is offered without the in-window player
        ' controls.
        btnExternalVideo.Visible = True
        btnPause.Visible = False
        btnPlay.Visible = False
        btnStop.Visible = False
        Pbar.Visible = False
        lblValProgress.Visible = False
        btnExposeImg.Visible = False
        lbl_acquiring.Visible = False
        BtnIris.Visible = False
        ' The exposure and gain text boxes and their labels stay visible, while txtCF and lblCf
        ' are hidden. When changing one of these pairs, keep the label and its text box in step,
        ' or a caption will appear beside nothing.
        TrackFOV.Visible = True
        lbl_seguepc.Visible = True
        Lbl_filtri.Visible = False
        lblExpoImage.Visible = True
        lblGain.Visible = True
        lblCf.Visible = False
        txtExposure.Visible = True
        txtGain.Visible = True
        txtCF.Visible = False
        lblResolutionType.Visible = False
        cmbVideoFormats.Visible = False
        txtFps.Visible = False
        lblExpoVideo.Visible = False
        txtExpoVideo.Visible = False
        ' From ButtonConnectCamera down to btnDisconnectCrossFocus, connection buttons, status
        ' labels, compass letters and coordinate text boxes are hidden as a group. None of them is
        ' shown again later in this method.
        ButtonConnectCamera.Visible = False
        buttonStopPlanner.Visible = False
        lbl_sequenza.Visible = False
        lblscripting1.Visible = False
        lblStatusCip.Visible = False
        lblServizioCielo.Visible = False
        lblConnessEQ.Visible = False
        ConnectCellFoc.Visible = False
        RKeyTextScripting.Visible = False
        btnSDK.Visible = False
        Lbl_download.Visible = False
        lblCpt.Visible = False
        lblNorth.Visible = False
        btnScriptLocalization.Visible = False
        BtnHomeAstro.Visible = False
        ' The Sun and Moon transit images and the four compass letters are hidden together with
        ' the altitude, azimuth, declination and longitude text boxes.
        imgSunTransit.Visible = False
        imgMoonTransit.Visible = False
        lblN.Visible = False
        lblS.Visible = False
        lblO.Visible = False
        lblE.Visible = False
        txt_altitudo.Visible = False
        txt_azimuth.Visible = False
        txt_declinazione.Visible = False
        txt_longitudine.Visible = False
        bntConnectionCielo.Visible = False
        LblArrowGuidelAscensionCielo.Visible = False
        LblcoordinateCielo.Visible = False
        LblalphaCielo.Visible = False
        LblDeltaRaCielo.Visible = False
        btnDisconnectCrossFocus.Visible = False
        btnImpostazioni.Visible = False
        btnBinoculars.Visible = False
        lblOggetto.Visible = False
        txtOggetto.Visible = False
        lbl_filterActive.Visible = False
        lbl_filtiPlanner.Visible = False
        Button_Settings.Visible = False
        LblMaxAltGridMount.Visible = False
        txtMaxAltGridMount.Visible = False
        lblHoursChannelPlus.Visible = False
        lblMinuteChannelPlus.Visible = False
        cmbHoursChannelPlus.Visible = False
        cmbMinuteChannelPlus.Visible = False
        ' The six grid channel labels are hidden one assignment per label, the same pattern every
        ' numbered group below follows; there is no loop anywhere in the method.
        LBL_GridChannel1.Visible = False
        LBL_GridChannel2.Visible = False
        LBL_GridChannel3.Visible = False
        LBL_GridChannel4.Visible = False
        LBL_GridChannel5.Visible = False
        LBL_GridChannel6.Visible = False
        lblOggettoAcq.Visible = False
        lblCable.Visible = False
        btn_Sweeper.Visible = False
        btn_ligthness.Visible = False
        btnBattery.Visible = False
        btn_Connect_SCIBASE.Visible = False
        btnSaveOtt.Visible = False
        btn_ScibaseSet.Visible = False
        btnSaveSchema.Visible = False
        btnNightScibase.Visible = False
        btnSetPola.Visible = False
        btnLoadMount.Visible = False
        lblScibaseMount.Visible = False
        lblAlign2P.Visible = False
        btnAddAlign2P.Visible = False
        ImgNexstar.Visible = False
        AlignHome.Visible = False
        AlignSynch.Visible = False
        btnFavouritges.Visible = False
        cmbMagnitudo.Visible = False
        lblMessierNGC.Visible = False
        ' The object detail block is mixed. Lbl_NAME, lblTypeCEL and lbl_OB_RA are hidden, whereas
        ' every control from lbl_OB_LAT through TextRA is shown.
        Lbl_NAME.Visible = False
        lblTypeCEL.Visible = False
        lbl_OB_RA.Visible = False
        lbl_OB_LAT.Visible = True
        lbl_OB_MAG.Visible = True
        Lbl_cd.Visible = True
        lbl_FOV.Visible = True
        Lbl_ALT.Visible = True
        TextAlt.Visible = True
        ListName.Visible = True
        ListType.Visible = True
        LblRA.Visible = True
        TextRA.Visible = True
        ' Every label and text box from LblDEC to TextPerpDiameter is hidden, so in this panel
        ' only the fields set True just above remain visible.
        LblDEC.Visible = False
        TextDec.Visible = False
        LblMagn.Visible = False
        TextMagnitudo.Visible = False
        LblDistance.Visible = False
        TextDistance.Visible = False
        Lblmorfol.Visible = False
        Lbl_classmorfol.Visible = False
        Lbl_sottoclassemorfol.Visible = False
        TextBox6.Visible = False
        txtDescriptionOggetto.Visible = False
        lblNote.Visible = False
        TextNote.Visible = False
        LblGlobalColor.Visible = False
        TextGlobalColor.Visible = False
        LblDimension.Visible = False
        TextDimensions.Visible = False
        LblVisibility.Visible = False
        TextVisibility.Visible = False
        Lbl_starClass.Visible = False
        TextStarClass.Visible = False
        LblType.Visible = False
        LblNebulaClass.Visible = False
        LblClusterClass.Visible = False
        TextType.Visible = False
        TextNebulaClass.Visible = False
        TextClusterClass.Visible = False
        LblMagnDiam.Visible = False
        TextDiameter.Visible = False
        LblMagnPerpDiam.Visible = False
        TextPerpDiameter.Visible = False
        Button1.Visible = False
        ' Each numbered group that follows is set as a block to a single value. For example,
        ' planner info labels 1 to 6 are hidden, and the next four planner tool buttons are shown.
        lblPlannerInfo1.Visible = False
        lblPlannerInfo2.Visible = False
        lblPlannerInfo3.Visible = False
        lblPlannerInfo4.Visible = False
        lblPlannerInfo5.Visible = False
        lblPlannerInfo6.Visible = False
        btnPlannerTool1.Visible = True
        btnPlannerTool2.Visible = True
        btnPlannerTool3.Visible = True
        btnPlannerTool4.Visible = True
        ' All 36 sequence step labels are hidden. Because each label has its own line, a 37th
        ' label added to the form would need its own assignment here, or it would keep its
        ' previous visibility.
        lblSequenceStep1.Visible = False
        lblSequenceStep2.Visible = False
        lblSequenceStep3.Visible = False
        lblSequenceStep4.Visible = False
        lblSequenceStep5.Visible = False
        lblSequenceStep6.Visible = False
        lblSequenceStep7.Visible = False
        lblSequenceStep8.Visible = False
        lblSequenceStep9.Visible = False
        lblSequenceStep10.Visible = False
        lblSequenceStep11.Visible = False
        lblSequenceStep12.Visible = False
        lblSequenceStep13.Visible = False
        lblSequenceStep14.Visible = False
        lblSequenceStep15.Visible = False
        lblSequenceStep16.Visible = False
        lblSequenceStep17.Visible = False
        lblSequenceStep18.Visible = False
        lblSequenceStep19.Visible = False
        lblSequenceStep20.Visible = False
        lblSequenceStep21.Visible = False
        lblSequenceStep22.Visible = False
        lblSequenceStep23.Visible = False
        lblSequenceStep24.Visible = False
        lblSequenceStep25.Visible = False
        lblSequenceStep26.Visible = False
        lblSequenceStep27.Visible = False
        lblSequenceStep28.Visible = False
        lblSequenceStep29.Visible = False
        lblSequenceStep30.Visible = False
        lblSequenceStep31.Visible = False
        lblSequenceStep32.Visible = False
        lblSequenceStep33.Visible = False
        lblSequenceStep34.Visible = False
        lblSequenceStep35.Visible = False
        lblSequenceStep36.Visible = False
        ' Catalog info labels 1 to 15 are the first large group shown. Together with camera info 1
        ' to 11 and imaging info 1 to 13, they are the only numbered label groups made visible: 15
        ' + 11 + 13 = 39 labels in all.
        lblCatalogInfo1.Visible = True
        lblCatalogInfo2.Visible = True
        lblCatalogInfo3.Visible = True
        lblCatalogInfo4.Visible = True
        lblCatalogInfo5.Visible = True
        lblCatalogInfo6.Visible = True
        lblCatalogInfo7.Visible = True
        lblCatalogInfo8.Visible = True
        lblCatalogInfo9.Visible = True
        lblCatalogInfo10.Visible = True
        lblCatalogInfo11.Visible = True
        lblCatalogInfo12.Visible = True
        lblCatalogInfo13.Visible = True
        lblCatalogInfo14.Visible = True
        lblCatalogInfo15.Visible = True
        ' Mount info labels 1 to 69 are hidden one by one. Any further label of this series on the
        ' form that is not listed keeps whatever visibility it already had.
        lblMountInfo1.Visible = False
        lblMountInfo2.Visible = False
        lblMountInfo3.Visible = False
        lblMountInfo4.Visible = False
        lblMountInfo5.Visible = False
        lblMountInfo6.Visible = False
        lblMountInfo7.Visible = False
        lblMountInfo8.Visible = False
        lblMountInfo9.Visible = False
        lblMountInfo10.Visible = False
        lblMountInfo11.Visible = False
        lblMountInfo12.Visible = False
        lblMountInfo13.Visible = False
        lblMountInfo14.Visible = False
        lblMountInfo15.Visible = False
        lblMountInfo16.Visible = False
        lblMountInfo17.Visible = False
        lblMountInfo18.Visible = False
        lblMountInfo19.Visible = False
        lblMountInfo20.Visible = False
        lblMountInfo21.Visible = False
        lblMountInfo22.Visible = False
        lblMountInfo23.Visible = False
        lblMountInfo24.Visible = False
        lblMountInfo25.Visible = False
        lblMountInfo26.Visible = False
        lblMountInfo27.Visible = False
        lblMountInfo28.Visible = False
        lblMountInfo29.Visible = False
        lblMountInfo30.Visible = False
        lblMountInfo31.Visible = False
        lblMountInfo32.Visible = False
        lblMountInfo33.Visible = False
        lblMountInfo34.Visible = False
        lblMountInfo35.Visible = False
        lblMountInfo36.Visible = False
        lblMountInfo37.Visible = False
        lblMountInfo38.Visible = False
        lblMountInfo39.Visible = False
        lblMountInfo40.Visible = False
        lblMountInfo41.Visible = False
        lblMountInfo42.Visible = False
        lblMountInfo43.Visible = False
        lblMountInfo44.Visible = False
        lblMountInfo45.Visible = False
        lblMountInfo46.Visible = False
        lblMountInfo47.Visible = False
        lblMountInfo48.Visible = False
        lblMountInfo49.Visible = False
        lblMountInfo50.Visible = False
        lblMountInfo51.Visible = False
        lblMountInfo52.Visible = False
        lblMountInfo53.Visible = False
        lblMountInfo54.Visible = False
        lblMountInfo55.Visible = False
        lblMountInfo56.Visible = False
        lblMountInfo57.Visible = False
        lblMountInfo58.Visible = False
        lblMountInfo59.Visible = False
        lblMountInfo60.Visible = False
        lblMountInfo61.Visible = False
        lblMountInfo62.Visible = False
        lblMountInfo63.Visible = False
        lblMountInfo64.Visible = False
        lblMountInfo65.Visible = False
        lblMountInfo66.Visible = False
        lblMountInfo67.Visible = False
        lblMountInfo68.Visible = False
        lblMountInfo69.Visible = False
        ' btnShowCatalog is shown between the hidden mount group and the hidden focuser group,
        ' alongside the catalog info labels made visible above.
        btnShowCatalog.Visible = True
        ' Focuser info labels 1 to 32 are all hidden; none of them is set True anywhere in this
        ' method.
        lblFocuserInfo1.Visible = False
        lblFocuserInfo2.Visible = False
        lblFocuserInfo3.Visible = False
        lblFocuserInfo4.Visible = False
        lblFocuserInfo5.Visible = False
        lblFocuserInfo6.Visible = False
        lblFocuserInfo7.Visible = False
        lblFocuserInfo8.Visible = False
        lblFocuserInfo9.Visible = False
        lblFocuserInfo10.Visible = False
        lblFocuserInfo11.Visible = False
        lblFocuserInfo12.Visible = False
        lblFocuserInfo13.Visible = False
        lblFocuserInfo14.Visible = False
        lblFocuserInfo15.Visible = False
        lblFocuserInfo16.Visible = False
        lblFocuserInfo17.Visible = False
        lblFocuserInfo18.Visible = False
        lblFocuserInfo19.Visible = False
        lblFocuserInfo20.Visible = False
        lblFocuserInfo21.Visible = False
        lblFocuserInfo22.Visible = False
        lblFocuserInfo23.Visible = False
        lblFocuserInfo24.Visible = False
        lblFocuserInfo25.Visible = False
        lblFocuserInfo26.Visible = False
        lblFocuserInfo27.Visible = False
        lblFocuserInfo28.Visible = False
        lblFocuserInfo29.Visible = False
        lblFocuserInfo30.Visible = False
        lblFocuserInfo31.Visible = False
        lblFocuserInfo32.Visible = False
        ' Camera info labels 1 to 11 are all shown, in contrast with the hidden focuser and guide
        ' groups on either side.
        lblCameraInfo1.Visible = True
        lblCameraInfo2.Visible = True
        lblCameraInfo3.Visible = True
        lblCameraInfo4.Visible = True
        lblCameraInfo5.Visible = True
        lblCameraInfo6.Visible = True
        lblCameraInfo7.Visible = True
        lblCameraInfo8.Visible = True
        lblCameraInfo9.Visible = True
        lblCameraInfo10.Visible = True
        lblCameraInfo11.Visible = True
        ' Guide info labels 1 to 38 are all hidden.
        lblGuideInfo1.Visible = False
        lblGuideInfo2.Visible = False
        lblGuideInfo3.Visible = False
        lblGuideInfo4.Visible = False
        lblGuideInfo5.Visible = False
        lblGuideInfo6.Visible = False
        lblGuideInfo7.Visible = False
        lblGuideInfo8.Visible = False
        lblGuideInfo9.Visible = False
        lblGuideInfo10.Visible = False
        lblGuideInfo11.Visible = False
        lblGuideInfo12.Visible = False
        lblGuideInfo13.Visible = False
        lblGuideInfo14.Visible = False
        lblGuideInfo15.Visible = False
        lblGuideInfo16.Visible = False
        lblGuideInfo17.Visible = False
        lblGuideInfo18.Visible = False
        lblGuideInfo19.Visible = False
        lblGuideInfo20.Visible = False
        lblGuideInfo21.Visible = False
        lblGuideInfo22.Visible = False
        lblGuideInfo23.Visible = False
        lblGuideInfo24.Visible = False
        lblGuideInfo25.Visible = False
        lblGuideInfo26.Visible = False
        lblGuideInfo27.Visible = False
        lblGuideInfo28.Visible = False
        lblGuideInfo29.Visible = False
        lblGuideInfo30.Visible = False
        lblGuideInfo31.Visible = False
        lblGuideInfo32.Visible = False
        lblGuideInfo33.Visible = False
        lblGuideInfo34.Visible = False
        lblGuideInfo35.Visible = False
        lblGuideInfo36.Visible = False
        lblGuideInfo37.Visible = False
        lblGuideInfo38.Visible = False
        ' Imaging info labels 1 to 13 are all shown and form the last visible group in the method.
        lblImagingInfo1.Visible = True
        lblImagingInfo2.Visible = True
        lblImagingInfo3.Visible = True
        lblImagingInfo4.Visible = True
        lblImagingInfo5.Visible = True
        lblImagingInfo6.Visible = True
        lblImagingInfo7.Visible = True
        lblImagingInfo8.Visible = True
        lblImagingInfo9.Visible = True
        lblImagingInfo10.Visible = True
        lblImagingInfo11.Visible = True
        lblImagingInfo12.Visible = True
        lblImagingInfo13.Visible = True
        ' Observatory info labels 1 to 93 form the largest group, and all are hidden. Across the
        ' hidden numbered groups, 36 + 69 + 32 + 38 + 93 + 6 = 274 labels end up hidden on this
        ' path.
        lblObservatoryInfo1.Visible = False
        lblObservatoryInfo2.Visible = False
        lblObservatoryInfo3.Visible = False
        lblObservatoryInfo4.Visible = False
        lblObservatoryInfo5.Visible = False
        lblObservatoryInfo6.Visible = False
        lblObservatoryInfo7.Visible = False
        lblObservatoryInfo8.Visible = False
        lblObservatoryInfo9.Visible = False
        lblObservatoryInfo10.Visible = False
        lblObservatoryInfo11.Visible = False
        lblObservatoryInfo12.Visible = False
        lblObservatoryInfo13.Visible = False
        lblObservatoryInfo14.Visible = False
        lblObservatoryInfo15.Visible = False
        lblObservatoryInfo16.Visible = False
        lblObservatoryInfo17.Visible = False
        lblObservatoryInfo18.Visible = False
        lblObservatoryInfo19.Visible = False
        lblObservatoryInfo20.Visible = False
        lblObservatoryInfo21.Visible = False
        lblObservatoryInfo22.Visible = False
        lblObservatoryInfo23.Visible = False
        lblObservatoryInfo24.Visible = False
        lblObservatoryInfo25.Visible = False
        lblObservatoryInfo26.Visible = False
        lblObservatoryInfo27.Visible = False
        lblObservatoryInfo28.Visible = False
        lblObservatoryInfo29.Visible = False
        lblObservatoryInfo30.Visible = False
        lblObservatoryInfo31.Visible = False
        lblObservatoryInfo32.Visible = False
        lblObservatoryInfo33.Visible = False
        lblObservatoryInfo34.Visible = False
        lblObservatoryInfo35.Visible = False
        lblObservatoryInfo36.Visible = False
        lblObservatoryInfo37.Visible = False
        lblObservatoryInfo38.Visible = False
        lblObservatoryInfo39.Visible = False
        lblObservatoryInfo40.Visible = False
        lblObservatoryInfo41.Visible = False
        lblObservatoryInfo42.Visible = False
        lblObservatoryInfo43.Visible = False
        lblObservatoryInfo44.Visible = False
        lblObservatoryInfo45.Visible = False
        lblObservatoryInfo46.Visible = False
        lblObservatoryInfo47.Visible = False
        lblObservatoryInfo48.Visible = False
        lblObservatoryInfo49.Visible = False
        lblObservatoryInfo50.Visible = False
        lblObservatoryInfo51.Visible = False
        lblObservatoryInfo52.Visible = False
        lblObservatoryInfo53.Visible = False
        lblObservatoryInfo54.Visible = False
        lblObservatoryInfo55.Visible = False
        lblObservatoryInfo56.Visible = False
        lblObservatoryInfo57.Visible = False
        lblObservatoryInfo58.Visible = False
        lblObservatoryInfo59.Visible = False
        lblObservatoryInfo60.Visible = False
        lblObservatoryInfo61.Visible = False
        lblObservatoryInfo62.Visible = False
        lblObservatoryInfo63.Visible = False
        lblObservatoryInfo64.Visible = False
        lblObservatoryInfo65.Visible = False
        lblObservatoryInfo66.Visible = False
        lblObservatoryInfo67.Visible = False
        lblObservatoryInfo68.Visible = False
        lblObservatoryInfo69.Visible = False
        lblObservatoryInfo70.Visible = False
        lblObservatoryInfo71.Visible = False
        lblObservatoryInfo72.Visible = False
        lblObservatoryInfo73.Visible = False
        lblObservatoryInfo74.Visible = False
        lblObservatoryInfo75.Visible = False
        lblObservatoryInfo76.Visible = False
        lblObservatoryInfo77.Visible = False
        lblObservatoryInfo78.Visible = False
        lblObservatoryInfo79.Visible = False
        lblObservatoryInfo80.Visible = False
        lblObservatoryInfo81.Visible = False
        lblObservatoryInfo82.Visible = False
        lblObservatoryInfo83.Visible = False
        lblObservatoryInfo84.Visible = False
        lblObservatoryInfo85.Visible = False
        lblObservatoryInfo86.Visible = False
        lblObservatoryInfo87.Visible = False
        lblObservatoryInfo88.Visible = False
        lblObservatoryInfo89.Visible = False
        lblObservatoryInfo90.Visible = False
        lblObservatoryInfo91.Visible = False
        lblObservatoryInfo92.Visible = False
        ' This is the final assignment, and nothing follows it. What the form shows next comes
        ' directly from demoModeNowManageNotExcluded and from the list above, with the later lines
        ' winning wherever both set the same control.
        lblObservatoryInfo93.Visible = False
    End Sub

End Class
