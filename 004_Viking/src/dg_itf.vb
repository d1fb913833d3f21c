' Puts the main form's controls into one fixed layout through the private routine bke, which first
' calls bil and then writes Enabled or Visible on a long, fixed list of buttons, labels and one
' panel. No value is read or computed: every assignment is a literal True or False, so the layout
' after the call is the same no matter what state the controls were in before. Because these
' assignments run after bil returns, they win over anything bil sets on the same properties of the
' same controls. The class is NotInheritable and bke is Private, so only code inside this form can
' trigger this layout.
Partial Public NotInheritable Class FinestraPrincipale
    Inherits Form

#Region "Form routines"


    ''' <summary>
    ''' bke takes no arguments and returns nothing; its whole effect is on controls owned by the
    ''' form. Each line writes a constant, so calling it twice in a row leaves the same state as
    ''' calling it once, and callers need not track whether it already ran. It touches WinForms
    ''' controls directly, so it has to run on the thread that created the form; a call from another
    ''' thread would need to be marshalled through Invoke.
    ''' </summary>
    Private Sub bke()
        ' bil runs first, and that order matters: any Enabled or Visible value it writes to a
        ' control that also appears below is overwritten moments later, so the values in this
        ' routine are the ones that remain. If this call were moved to the end, bil would have the
        ' last word on those controls instead.
        bil()
        ' Enabled leaves a control on screen and only decides whether it accepts input. These four
        ' lines are the only Enabled writes in the routine, and every later line writes Visible.
        ' If one of these controls is hidden elsewhere, enabling it here has no visible effect
        ' until it is shown.
        Label_RemoteSystemActive.Enabled = True
        Button_Expert_profiles_import.Enabled = True
        Button_Expert_profiles_export.Enabled = True
        ' Label57 is enabled in the same group as the profile import and export buttons, so all
        ' four are switched together by this one routine.
        Label57.Enabled = True
        ' The two buttons here get opposite values, so exactly one of the pair is shown after the
        ' call. A hidden WinForms button also receives no clicks, so only the Disconnect action
        ' remains reachable from this pair.
        Button_Connect.Visible = False
        Button_Disconnect.Visible = True
        ' From here on, most device controls come in open/close or connect/disconnect pairs, and
        ' most of them are hidden. A hidden control keeps its own properties, so showing it later
        ' restores it as it was without this routine having to rebuild anything.
        Button_rtb_Open.Visible = False
        Button_rfb_Open.Visible = False
        Button_Devices_Rotator_Connect.Visible = False
        ' The two-hand control, Sqm, Muscat, Poleaat and the two focuser entries after them each
        ' have a single button in this list, so hiding that one button is the routine's whole
        ' effect on those devices here.
        Button_Devices_TwoHandControl_Connect.Visible = False
        Button_Devices_Sqm_Connect.Visible = False
        Button_Devices_Muscat_Connect.Visible = False
        Button_Devices_Poleaat_Connect.Visible = False
        Button_Devices_FireFlyFocuser_Connect.Visible = False
        Button_Devices_COMFOCUSER_Connect.Visible = False
        Button_Devices_DragonFlyFocuser_Open.Visible = False
        Button_Devices_UIP_Connect.Visible = False
        Button_Devices_RLP_Connect.Visible = False
        Button_Devices_GimbalDomeSlit_Open.Visible = False
        Button_Devices_GimbalDomeCover_open.Visible = False
        Button_Devices_GPIO_Open.Visible = False
        ' Both GimbalMount4X buttons are set visible while their neighbours are hidden, so after
        ' the call they are among the few entries in this block still on screen.
        Button_Devices_GimbalMount4X_Open.Visible = True
        Button_Devices_GimbalMount4XEncoder_Open.Visible = True
        Button_Devices_RC_Open.Visible = False
        ' The open button below is shown, and so is the SessyFilter one after it, while the
        ' SessyFilterWheel button that follows is hidden. Similar names do not mean shared values,
        ' so each line has to be checked on its own when editing this block.
        Button_Devices_Paramount_Open.Visible = True
        Button_Devices_SessyFilter_Open.Visible = True
        Button_Devices_SessyFilterWheel_Open.Visible = False
        Button_Devices_SmartArtPocketFilter_Open.Visible = False
        Button_Devices_SmartArtUsbDome_Open.Visible = False
        Button_Devices_SmartArtUsbFlatScreen_Open.Visible = False
        Button_Devices_SmartArtUsbFocuser_Open.Visible = False
        Button_Devices_SmartArtUsbMount_Open.Visible = False
        Button_Devices_SmartArtUsbSwitch_Open.Visible = False
        Button_Devices_SmartArtUsbRotator_Open.Visible = False
        Button_Devices_ZHAERCO_Open.Visible = False
        Button_Devices_BresserMessier_Open.Visible = False
        Button_Devices_FlipFlatHFDNOVA_Open.Visible = False
        Button_Devices_MeadeLX200_Open.Visible = False
        ' Both buttons of this pair are listed and both are hidden. From here on, the list mostly
        ' pairs an Open with a Close for the same device.
        Button_Devices_Dreamfocuser_Open.Visible = False
        Button_Devices_Dreamfocuser_Close.Visible = False
        Button_Devices_BaaderCS_Open.Visible = False
        Button_Devices_GOTO_Open.Visible = False
        Button_Devices_MiniTrek_NexeroTK220_Open.Visible = False
        Button_Devices_SkyWatcherTk210_open.Visible = False
        Button_Devices_SkyWatcherTK220_open.Visible = False
        Button_Devices_Celestron_Open.Visible = False
        Button_Devices_Vixen_Open.Visible = False
        Button_Devices_Vixen_Close.Visible = False
        Button_Devices_SkyLiner_Open.Visible = False
        Button_Devices_AstrolnkV2_Open.Visible = False
        ' The solver uses Start and Stop rather than Open and Close. Both are hidden, so neither
        ' action can be triggered from the form after the call.
        Button_Devices_Solver_Start.Visible = False
        Button_Devices_Solver_Stop.Visible = False
        Button_Devices_Cover_Connect.Visible = False
        Button_Devices_Cover_Disconnect.Visible = False
        Button_Devices_HyperStar_Open.Visible = False
        Button_Devices_HyperStar_Close.Visible = False
        Button_Devices_VCP_Open.Visible = False
        Button_Devices_VCP_Close.Visible = False
        Button_Devices_Spyder_Open.Visible = False
        Button_Devices_Spyder_Close.Visible = False
        Button_Devices_ApogeeAndor_Open.Visible = False
        Button_Devices_ApogeeAndor_close.Visible = False
        Button_Devices_Simulator_Open.Visible = False
        Button_Devices_Simulator_Close.Visible = False
        Button_Devices_Meade_UFOB_Open.Visible = False
        Button_Devices_Meade_UFOB_Close.Visible = False
        Button_Devices_LightwaveAF_open.Visible = False
        Button_Devices_LightwaveAF_close.Visible = False
        Button_Devices_PerfectStar_open.Visible = False
        ' Each half of a pair is set on its own line, so a pair can end with one, both or neither
        ' of its buttons shown. For example, PerfectStar ends with only close visible, UCC1640
        ' three lines below has both shown, and Mipo after it has neither.
        Button_Devices_PerfectStar_close.Visible = True
        ' NebuloSpectroMeter shows open and hides close, the reverse of the PerfectStar pair just
        ' above.
        Button_Devices_NebuloSpectroMeter_open.Visible = True
        Button_Devices_NebuloSpectroMeter_close.Visible = False
        ' Both UCC1640 buttons are shown, so the user can reach either action for this device
        ' after the call.
        Button_Devices_UCC1640_open.Visible = True
        Button_Devices_UCC1640_close.Visible = True
        Button_Devices_Mipo_open.Visible = False
        Button_Devices_Mipo_close.Visible = False
        Button_Devices_SEP_open.Visible = False
        Button_Devices_SEP_close.Visible = False
        Button_Devices_IdeaFilter_open.Visible = False
        Button_Devices_IdeaFilter_close.Visible = False
        Button_Devices_maxDome2_open.Visible = False
        Button_Devices_maxDome2_close.Visible = False
        ' In the alignment pair, the first button has no Open suffix and the second uses
        ' Disconnect; both are hidden.
        Button_Devices_AlignmentControl.Visible = False
        Button_Devices_AlignmentControlDisconnect.Visible = False
        Button_Devices_PegasusPower_C8_open.Visible = False
        Button_Devices_PegasusPower_C8_close.Visible = False
        Button_Devices_astroComConsole_Connect.Visible = False
        Button_Devices_astroComConsole_Disconnect.Visible = False
        Button_Devices_Shutter_Connect.Visible = False
        Button_Devices_Shutter_Disconnect.Visible = False
        Button_Devices_OnFocus_open.Visible = False
        Button_Devices_OnFocus_connect.Visible = False
        Button_Devices_ASTELCO_open.Visible = False
        Button_Devices_ASTELCO_close.Visible = False
        Button_Devices_Feeder_open.Visible = False
        Button_Devices_Feeder_close.Visible = False
        Button_Devices_Geometry_Open.Visible = False
        Button_Devices_Geometry_Close.Visible = False
        Button_Devices_NebuloGpio_Connect.Visible = False
        Button_Devices_NebuloGpio_Disconnect.Visible = False
        Button_Devices_Moonlight_Connect.Visible = False
        Button_Devices_Moonlight_Disconnect.Visible = False
        Button_Devices_Argo_Open.Visible = False
        Button_Devices_Argo_Close.Visible = False
        Button_Devices_Faulhaber_Open.Visible = False
        Button_Devices_Faulhaber_Close.Visible = False
        Button_Devices_UKA_Open.Visible = False
        Button_Devices_UKA_Close.Visible = False
        Button_Devices_Gxusb_Open.Visible = False
        ' The close button here ends visible while its open partner just above is hidden. The next
        ' pair has both halves shown, and the one after shows only open, giving three different
        ' pair outcomes in four lines.
        Button_Devices_Gxusb_Close.Visible = True
        Button_Devices_PegasusFocuser_Connect.Visible = True
        Button_Devices_PegasusFocuser_Disconnect.Visible = True
        Button_Devices_Q600_Open.Visible = True
        Button_Devices_Q600_Close.Visible = False
        Button_Devices_RainBarrel_Connect.Visible = False
        Button_Devices_RainBarrel_Disconnect.Visible = False
        Button_Devices_FolderDome_open.Visible = False
        Button_Devices_FolderDome_close.Visible = False
        Button_Devices_TestFocuser_open.Visible = False
        Button_Devices_TestFocuser_close.Visible = False
        Button_Devices_ScopeGuider_Connect.Visible = False
        Button_Devices_ScopeGuider_Disconnect.Visible = False
        Button_Devices_SVBony_open.Visible = False
        Button_Devices_SVBony_close.Visible = False
        Button_Devices_QHY_Open.Visible = False
        Button_Devices_QHY_Close.Visible = False
        Button_Devices_Gemini_open.Visible = False
        Button_Devices_Gemini_close.Visible = False
        Button_Devices_PSGOTO_Connect.Visible = False
        Button_Devices_PSGOTO_Disconnect.Visible = False
        Button_Devices_QSI_Open.Visible = False
        Button_Devices_QSI_Close.Visible = False
        Button_Devices_DFK_open.Visible = False
        Button_Devices_DFK_close.Visible = False
        ' The weather pairs here and further down are spread through the list rather than grouped,
        ' and every one of them is hidden on both halves.
        Button_Devices_WeatherRadar_Open.Visible = False
        Button_Devices_WeatherRadar_Close.Visible = False
        Button_Devices_WeatherLocal_connect.Visible = False
        Button_Devices_WeatherLocal_disconnect.Visible = False
        Button_Devices_SkyLock_connect.Visible = False
        Button_Devices_SkyLock_disconnect.Visible = False
        Button_Devices_LAT_open.Visible = False
        Button_Devices_LAT_close.Visible = False
        Button_Devices_BigPPS_open.Visible = False
        Button_Devices_BigPPS_close.Visible = False
        Button_Devices_MipoDuino_Connect.Visible = False
        Button_Devices_MipoDuino_Disconnect.Visible = False
        Button_Devices_Newton_connect.Visible = False
        Button_Devices_Newton_disconnect.Visible = False
        Button_Devices_IoptronCEM120_Open.Visible = False
        Button_Devices_IoptronCEM120_Close.Visible = False
        Button_Devices_LinearPot_open.Visible = False
        Button_Devices_LinearPot_close.Visible = False
        Button_Devices_Radiometer_Open.Visible = False
        Button_Devices_Radiometer_Close.Visible = False
        Button_Devices_Shelyaltino_Connect.Visible = False
        Button_Devices_Shelyaltino_Disconnect.Visible = False
        Button_Devices_TrendrayParking_open.Visible = False
        Button_Devices_TrendrayParking_close.Visible = False
        Button_Devices_BartolomeoObservatory_Connect.Visible = False
        Button_Devices_BartolomeoObservatory_Disconnect.Visible = False
        Button_Devices_PrincetonInstruments_Open.Visible = False
        Button_Devices_PrincetonInstruments_Close.Visible = False
        ' These three single buttons lack the Devices prefix used by their neighbours. Each is
        ' hidden, so a search for that prefix alone would miss them.
        Button_FLightwareLens_Open.Visible = False
        Button_Flightwaremodel2_Open.Visible = False
        Button_JavaValley_Open.Visible = False
        Button_Devices_Sky_commander_Connect.Visible = False
        Button_Devices_Sky_commander_Disconnect.Visible = False
        Button_Devices_Cirrus_Open.Visible = False
        Button_Devices_Cirrus_Close.Visible = False
        Button_Devices_faulhaber2_open.Visible = False
        Button_Devices_faulhaber2_close.Visible = False
        Button_Devices_AdvancedTempMonitor_Open.Visible = False
        Button_Devices_AdvancedTempMonitor_Close.Visible = False
        Button_Devices_Romack_Open.Visible = False
        Button_Devices_Romack_Close.Visible = False
        Button_Devices_Lacerta_Open.Visible = False
        Button_Devices_Lacerta_Close.Visible = False
        Button_Devices_Ecostar_open.Visible = False
        Button_Devices_Ecostar_close.Visible = False
        Button_Devices_BTelescope_Open.Visible = False
        Button_Devices_BTelescope_Close.Visible = False
        Button_Devices_atik_Open.Visible = False
        Button_Devices_Atik_Close.Visible = False
        Button_Devices_svbonyGuider_Open.Visible = False
        Button_Devices_svbonyGuider_Close.Visible = False
        Button_Devices_Perfectstar2_open.Visible = False
        Button_Devices_Perfectstar2_close.Visible = False
        Button_Devices_Interface1_open.Visible = False
        Button_Devices_Interface1_close.Visible = False
        Button_Devices_KitPeltier_Open.Visible = False
        Button_Devices_kitPeltier_close.Visible = False
        Button_Devices_IceAge_Open.Visible = False
        Button_Devices_IceAge_Close.Visible = False
        Button_Devices_TDA8444_Open.Visible = False
        Button_Devices_TDA8444_Close.Visible = False
        ' The panel below is the only panel in the list. Hiding a WinForms panel also hides every
        ' control it contains, whatever their own Visible values, and showing it again brings them
        ' back with their own values.
        Panel_Devices_ZWO_Images_Open.Visible = False
        ' This pair ends with close shown and open hidden, and the five pairs after it
        ' (NebuloGpio2, APAD, powerbox, RCOS, SX) are shown on both halves.
        Button_Devices_ZWO_Open.Visible = False
        Button_Devices_ZWO_Close.Visible = True
        Button_Devices_NebuloGpio2_Connect.Visible = True
        Button_Devices_NebuloGpio2_Disconnect.Visible = True
        Button_Devices_APAD_Connect.Visible = True
        Button_Devices_APAD_Disconnect.Visible = True
        Button_Devices_powerbox_Open.Visible = True
        Button_Devices_powerbox_close.Visible = True
        Button_Devices_RCOS_Open.Visible = True
        Button_Devices_RCOS_close.Visible = True
        Button_Devices_SX_Open.Visible = True
        Button_Devices_SX_close.Visible = True
        ' A long run starts here in which both halves of every pair are hidden. It continues down
        ' to the first numbered Unit entries.
        Button_Devices_CateyeObservatory_Open.Visible = False
        Button_Devices_CateyeObservatory_Close.Visible = False
        Button_Devices_BlueStar_Open.Visible = False
        Button_Devices_BlueStar_Close.Visible = False
        Button_Devices_SynscanWiFi_Open.Visible = False
        Button_Devices_SynscanWiFi_Close.Visible = False
        Button_Devices_Ota_Open.Visible = False
        Button_Devices_Ota_Close.Visible = False
        ' Ota and XAG each have a third Setup button besides open and close. All three are hidden
        ' for both devices, so no entry point for them is left on screen.
        Button_Devices_Ota_Setup.Visible = False
        Button_Devices_XAG_Open.Visible = False
        Button_Devices_XAG_Close.Visible = False
        Button_Devices_XAG_Setup.Visible = False
        Button_Devices_BlackIce_Connect.Visible = False
        Button_Devices_BlackIce_Disconnect.Visible = False
        Button_Devices_FlyAgaric_Connect.Visible = False
        Button_Devices_FlyAgaric_Disconnect.Visible = False
        Button_Devices_Babinet_Connect.Visible = False
        Button_Devices_Babinet_Disconnect.Visible = False
        Button_Devices_WeatherOpenWeather_Connect.Visible = False
        Button_Devices_WeatherOpenWeather_Disconnect.Visible = False
        Button_Devices_Fry_Open.Visible = False
        Button_Devices_Fry_Close.Visible = False
        Button_Devices_SigmaStar_Open.Visible = False
        Button_Devices_SigmaStar_Close.Visible = False
        ' This pair uses Start and Stop like the solver pair above, and both are hidden.
        Button_Devices_FireCapture_Start.Visible = False
        Button_Devices_FireCapture_Stop.Visible = False
        Button_Devices_WeatherComposedCloudCover_Connect.Visible = False
        Button_Devices_WeatherComposedCloudCover_Disconnect.Visible = False
        Button_Devices_ComposerWeather_Connect.Visible = False
        Button_Devices_ComposerWeather_Disconnect.Visible = False
        Button_Devices_AutoSlew_Connect.Visible = False
        Button_Devices_AutoSlew_Disconnect.Visible = False
        Button_Devices_ptrGuide_Open.Visible = False
        Button_Devices_ptrGuide_Close.Visible = False
        ' Rotator_Setup is set here, far below Rotator_Connect near the top, and both end hidden.
        ' Searching by device name is the reliable way to find every line that affects one device.
        Button_Devices_Rotator_Setup.Visible = False
        Button_Devices_NewFocuser_Open.Visible = False
        Button_Devices_NewFocuser_Close.Visible = False
        Button_Devices_NewCover_Open.Visible = False
        Button_Devices_NewCover_Close.Visible = False
        ' All pairs from here to the numbered units are hidden on both halves, including the
        ' New-prefixed mount, dome, focuser, cover, switch and safety monitor pairs.
        Button_Devices_TenMicron_Open.Visible = False
        Button_Devices_TenMicron_Close.Visible = False
        Button_Devices_Pier_Open.Visible = False
        Button_Devices_Pier_Close.Visible = False
        Button_Devices_NewMount_Open.Visible = False
        Button_Devices_NewMount_Close.Visible = False
        Button_Devices_NewDome_Open.Visible = False
        Button_Devices_NewDome_Close.Visible = False
        Button_Devices_AlpacaFilterWheel_Open.Visible = False
        Button_Devices_AlpacaFilterWheel_Close.Visible = False
        Button_Devices_AlpacaRotator_Open.Visible = False
        Button_Devices_AlpacaRotator_Close.Visible = False
        Button_Devices_NewSwitch_Open.Visible = False
        Button_Devices_NewSwitch_Close.Visible = False
        Button_Devices_NewSafetyMonitor_Open.Visible = False
        Button_Devices_NewSafetyMonitor_Close.Visible = False
        Button_Devices_NewOtherSwitch_Open.Visible = False
        Button_Devices_NewOtherSwitch_Close.Visible = False
        ' Unit01 through Unit102 form a complete numbered series of pairs, each listed with open
        ' before close. Most are hidden; the exceptions fall in the Unit08 to Unit11 and Unit25 to
        ' Unit27 ranges.
        Button_Devices_Unit01_Open.Visible = False
        Button_Devices_Unit01_Close.Visible = False
        Button_Devices_Unit02_Open.Visible = False
        Button_Devices_Unit02_Close.Visible = False
        Button_Devices_Unit03_Open.Visible = False
        Button_Devices_Unit03_Close.Visible = False
        Button_Devices_Unit04_Open.Visible = False
        Button_Devices_Unit04_Close.Visible = False
        Button_Devices_Unit05_Open.Visible = False
        Button_Devices_Unit05_Close.Visible = False
        Button_Devices_Unit06_Open.Visible = False
        Button_Devices_Unit06_Close.Visible = False
        Button_Devices_Unit07_Open.Visible = False
        Button_Devices_Unit07_Close.Visible = False
        Button_Devices_Unit08_Open.Visible = False
        ' The visible run here crosses pair boundaries. Unit08 close, both buttons of Unit09 and
        ' Unit10, and Unit11 open are shown, while Unit08 open and Unit11 close are hidden. After
        ' the call, six of these eight buttons are visible.
        Button_Devices_Unit08_Close.Visible = True
        Button_Devices_Unit09_Open.Visible = True
        Button_Devices_Unit09_Close.Visible = True
        Button_Devices_Unit10_Open.Visible = True
        Button_Devices_Unit10_Close.Visible = True
        Button_Devices_Unit11_Open.Visible = True
        Button_Devices_Unit11_Close.Visible = False
        Button_Devices_Unit12_Open.Visible = False
        Button_Devices_Unit12_Close.Visible = False
        Button_Devices_Unit13_Open.Visible = False
        Button_Devices_Unit13_Close.Visible = False
        Button_Devices_Unit14_Open.Visible = False
        Button_Devices_Unit14_Close.Visible = False
        Button_Devices_Unit15_Open.Visible = False
        Button_Devices_Unit15_Close.Visible = False
        Button_Devices_Unit16_Open.Visible = False
        Button_Devices_Unit16_Close.Visible = False
        Button_Devices_Unit17_Open.Visible = False
        Button_Devices_Unit17_Close.Visible = False
        Button_Devices_Unit18_Open.Visible = False
        Button_Devices_Unit18_Close.Visible = False
        Button_Devices_Unit19_Open.Visible = False
        Button_Devices_Unit19_Close.Visible = False
        Button_Devices_Unit20_Open.Visible = False
        Button_Devices_Unit20_Close.Visible = False
        Button_Devices_Unit21_Open.Visible = False
        Button_Devices_Unit21_Close.Visible = False
        Button_Devices_Unit22_Open.Visible = False
        Button_Devices_Unit22_Close.Visible = False
        Button_Devices_Unit23_Open.Visible = False
        Button_Devices_Unit23_Close.Visible = False
        Button_Devices_Unit24_Open.Visible = False
        Button_Devices_Unit24_Close.Visible = False
        Button_Devices_Unit25_Open.Visible = False
        ' A similar run repeats here. Unit25 close and both buttons of Unit26 and Unit27 are
        ' shown, while Unit25 open is hidden.
        Button_Devices_Unit25_Close.Visible = True
        Button_Devices_Unit26_Open.Visible = True
        Button_Devices_Unit26_Close.Visible = True
        Button_Devices_Unit27_Open.Visible = True
        Button_Devices_Unit27_Close.Visible = True
        ' Every button from Unit28 through Unit102 is hidden, so none of those numbered units can
        ' be opened or closed from the form after the call.
        Button_Devices_Unit28_Open.Visible = False
        Button_Devices_Unit28_Close.Visible = False
        Button_Devices_Unit29_Open.Visible = False
        Button_Devices_Unit29_Close.Visible = False
        Button_Devices_Unit30_Open.Visible = False
        Button_Devices_Unit30_Close.Visible = False
        Button_Devices_Unit31_Open.Visible = False
        Button_Devices_Unit31_Close.Visible = False
        Button_Devices_Unit32_Open.Visible = False
        Button_Devices_Unit32_Close.Visible = False
        Button_Devices_Unit33_Open.Visible = False
        Button_Devices_Unit33_Close.Visible = False
        Button_Devices_Unit34_Open.Visible = False
        Button_Devices_Unit34_Close.Visible = False
        Button_Devices_Unit35_Open.Visible = False
        Button_Devices_Unit35_Close.Visible = False
        Button_Devices_Unit36_Open.Visible = False
        Button_Devices_Unit36_Close.Visible = False
        Button_Devices_Unit37_Open.Visible = False
        Button_Devices_Unit37_Close.Visible = False
        Button_Devices_Unit38_Open.Visible = False
        Button_Devices_Unit38_Close.Visible = False
        Button_Devices_Unit39_Open.Visible = False
        Button_Devices_Unit39_Close.Visible = False
        Button_Devices_Unit40_Open.Visible = False
        Button_Devices_Unit40_Close.Visible = False
        Button_Devices_Unit41_Open.Visible = False
        Button_Devices_Unit41_Close.Visible = False
        Button_Devices_Unit42_Open.Visible = False
        Button_Devices_Unit42_Close.Visible = False
        Button_Devices_Unit43_Open.Visible = False
        Button_Devices_Unit43_Close.Visible = False
        Button_Devices_Unit44_Open.Visible = False
        Button_Devices_Unit44_Close.Visible = False
        Button_Devices_Unit45_Open.Visible = False
        Button_Devices_Unit45_Close.Visible = False
        Button_Devices_Unit46_Open.Visible = False
        Button_Devices_Unit46_Close.Visible = False
        Button_Devices_Unit47_Open.Visible = False
        Button_Devices_Unit47_Close.Visible = False
        Button_Devices_Unit48_Open.Visible = False
        Button_Devices_Unit48_Close.Visible = False
        Button_Devices_Unit49_Open.Visible = False
        Button_Devices_Unit49_Close.Visible = False
        Button_Devices_Unit50_Open.Visible = False
        Button_Devices_Unit50_Close.Visible = False
        Button_Devices_Unit51_Open.Visible = False
        Button_Devices_Unit51_Close.Visible = False
        Button_Devices_Unit52_Open.Visible = False
        Button_Devices_Unit52_Close.Visible = False
        Button_Devices_Unit53_Open.Visible = False
        Button_Devices_Unit53_Close.Visible = False
        Button_Devices_Unit54_Open.Visible = False
        Button_Devices_Unit54_Close.Visible = False
        Button_Devices_Unit55_Open.Visible = False
        Button_Devices_Unit55_Close.Visible = False
        Button_Devices_Unit56_Open.Visible = False
        Button_Devices_Unit56_Close.Visible = False
        Button_Devices_Unit57_Open.Visible = False
        Button_Devices_Unit57_Close.Visible = False
        Button_Devices_Unit58_Open.Visible = False
        Button_Devices_Unit58_Close.Visible = False
        Button_Devices_Unit59_Open.Visible = False
        Button_Devices_Unit59_Close.Visible = False
        Button_Devices_Unit60_Open.Visible = False
        Button_Devices_Unit60_Close.Visible = False
        Button_Devices_Unit61_Open.Visible = False
        Button_Devices_Unit61_Close.Visible = False
        Button_Devices_Unit62_Open.Visible = False
        Button_Devices_Unit62_Close.Visible = False
        Button_Devices_Unit63_Open.Visible = False
        Button_Devices_Unit63_Close.Visible = False
        Button_Devices_Unit64_Open.Visible = False
        Button_Devices_Unit64_Close.Visible = False
        Button_Devices_Unit65_Open.Visible = False
        Button_Devices_Unit65_Close.Visible = False
        Button_Devices_Unit66_Open.Visible = False
        Button_Devices_Unit66_Close.Visible = False
        Button_Devices_Unit67_Open.Visible = False
        Button_Devices_Unit67_Close.Visible = False
        Button_Devices_Unit68_Open.Visible = False
        Button_Devices_Unit68_Close.Visible = False
        Button_Devices_Unit69_Open.Visible = False
        Button_Devices_Unit69_Close.Visible = False
        Button_Devices_Unit70_Open.Visible = False
        Button_Devices_Unit70_Close.Visible = False
        Button_Devices_Unit71_Open.Visible = False
        Button_Devices_Unit71_Close.Visible = False
        Button_Devices_Unit72_Open.Visible = False
        Button_Devices_Unit72_Close.Visible = False
        Button_Devices_Unit73_Open.Visible = False
        Button_Devices_Unit73_Close.Visible = False
        Button_Devices_Unit74_Open.Visible = False
        Button_Devices_Unit74_Close.Visible = False
        Button_Devices_Unit75_Open.Visible = False
        Button_Devices_Unit75_Close.Visible = False
        Button_Devices_Unit76_Open.Visible = False
        Button_Devices_Unit76_Close.Visible = False
        Button_Devices_Unit77_Open.Visible = False
        Button_Devices_Unit77_Close.Visible = False
        Button_Devices_Unit78_Open.Visible = False
        Button_Devices_Unit78_Close.Visible = False
        Button_Devices_Unit79_Open.Visible = False
        Button_Devices_Unit79_Close.Visible = False
        Button_Devices_Unit80_Open.Visible = False
        Button_Devices_Unit80_Close.Visible = False
        Button_Devices_Unit81_Open.Visible = False
        Button_Devices_Unit81_Close.Visible = False
        Button_Devices_Unit82_Open.Visible = False
        Button_Devices_Unit82_Close.Visible = False
        Button_Devices_Unit83_Open.Visible = False
        Button_Devices_Unit83_Close.Visible = False
        Button_Devices_Unit84_Open.Visible = False
        Button_Devices_Unit84_Close.Visible = False
        Button_Devices_Unit85_Open.Visible = False
        Button_Devices_Unit85_Close.Visible = False
        Button_Devices_Unit86_Open.Visible = False
        Button_Devices_Unit86_Close.Visible = False
        Button_Devices_Unit87_Open.Visible = False
        Button_Devices_Unit87_Close.Visible = False
        Button_Devices_Unit88_Open.Visible = False
        Button_Devices_Unit88_Close.Visible = False
        Button_Devices_Unit89_Open.Visible = False
        Button_Devices_Unit89_Close.Visible = False
        Button_Devices_Unit90_Open.Visible = False
        Button_Devices_Unit90_Close.Visible = False
        Button_Devices_Unit91_Open.Visible = False
        Button_Devices_Unit91_Close.Visible = False
        Button_Devices_Unit92_Open.Visible = False
        Button_Devices_Unit92_Close.Visible = False
        Button_Devices_Unit93_Open.Visible = False
        Button_Devices_Unit93_Close.Visible = False
        Button_Devices_Unit94_Open.Visible = False
        Button_Devices_Unit94_Close.Visible = False
        Button_Devices_Unit95_Open.Visible = False
        Button_Devices_Unit95_Close.Visible = False
        Button_Devices_Unit96_Open.Visible = False
        Button_Devices_Unit96_Close.Visible = False
        Button_Devices_Unit97_Open.Visible = False
        Button_Devices_Unit97_Close.Visible = False
        Button_Devices_Unit98_Open.Visible = False
        Button_Devices_Unit98_Close.Visible = False
        Button_Devices_Unit99_Open.Visible = False
        Button_Devices_Unit99_Close.Visible = False
        ' From here the unit numbers have three digits, while the earlier ones are zero-padded to
        ' two. A plain text sort of these names would therefore not match the order of the lines.
        Button_Devices_Unit100_Open.Visible = False
        Button_Devices_Unit100_Close.Visible = False
        Button_Devices_Unit101_Open.Visible = False
        Button_Devices_Unit101_Close.Visible = False
        ' Unit102's pair is the last write in the routine. Nothing after it refreshes the form;
        ' WinForms redraws the changed controls by itself when it next paints.
        Button_Devices_Unit102_Open.Visible = False
        Button_Devices_Unit102_Close.Visible = False

    End Sub


#End Region

End Class
